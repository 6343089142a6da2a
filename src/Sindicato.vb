' Decides whether a member, identified by a Forcli code, is up to date with dues by running SQL
' through OpenService and reading the results. EmDia is the entry point. When the
' HabilitarGeraValores setting is 1 it hands off to SINDEmDia. Otherwise it checks exemption,
' debit-in-account, grace settings and then per-installment balances for one series. SINDEmDia
' runs a similar balance test once per fee definition in SindValores. Both functions reopen a few
' Recordset objects with new SQL and close each one only when State = 1. In the balance queries,
' an installment whose Saldo, the sum of valor * tipoacao, is zero counts as settled.
#Region " Imports "

Imports CentralCompumate.Net

#End Region

Module Sindicato

#Region " EmDia "

    ''' <summary>
    ''' Returns True when the member counts as up to date at byData, which defaults to today. When
    ''' SINDEmDia is used, bySerie is ignored.
    ''' </summary>
    Public Function EmDia(ByVal byForcli As Long, Optional ByVal bySerie As String = "", Optional ByVal byData As String = "") As Boolean
        Dim oRecordsetZ As New Recordset
        Dim blnANDAnterior As Boolean
        Dim strSQL As String
        Dim dblTitulosReceber As Double
        Dim intMonthAux As Integer, intYearAux As Integer

        ' False is the default result for every path that does not explicitly set True, including
        ' a missing ValorMensalidade configuration.
        EmDia = False

        dblTitulosReceber = 0

        ' The setting is passed through glCommander.ValNull before the comparison. Only the value
        ' 1 selects the per-fee logic in SINDEmDia.
        If glCommander.ValNull(BuscaEntradaPadraoService("HabilitarGeraValores"), "**") = 1 Then

            EmDia = SINDEmDia(byForcli, byData)

        Else
            '       **************************************************************************************************************************************
            '       Funcao de Titulos a Receber do Socio
            '       **************************************************************************************************************************************

            strSQL = " SELECT Categoria FROM ForcliAux WHERE forcli = " & byForcli
            ' A missing ForcliAux row does not make the member exempt. Control simply falls
            ' through to the debit-in-account check.
            OpenService(oRecordsetZ, strSQL, "ForcliAux", "GERAL", False, True, 0)
            If Not oRecordsetZ.EOF Then

                If oRecordsetZ.Fields("Categoria") = 1 Then 'Isento
                    EmDia = True
                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If
                    Exit Function
                End If
            End If

            strSQL = " SELECT DebitoEmConta FROM Forcli WHERE Codigo = " & byForcli
            ' The same Recordset object is reused for this and every later query in the function.
            OpenService(oRecordsetZ, strSQL, "ForcliAux", "GERAL", False, True, 0)
            If Not oRecordsetZ.EOF Then
                ' A member with DebitoEmConta = 1 is considered up to date without looking at any
                ' installment.
                If oRecordsetZ.Fields("DebitoEmConta") = 1 Then
                    EmDia = True
                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If
                    Exit Function
                End If
            End If

            ' Only the ValorMensalidade row with the latest Data supplies the grace settings,
            ' MesesCarencia and AnosCarencia.
            OpenService(oRecordsetZ, "SELECT MesesCarencia,AnosCarencia FROM Diversos..ValorMensalidade as ValorMensalidade WHERE data = (SELECT MAX(Data) FROM Diversos..ValorMensalidade)", "ValorMensalidade", "GERAL", False, True, 0)

            If oRecordsetZ.EOF Then
                ' With no grace configuration the function warns the user and returns False
                ' without checking installments.
                MsgBox("Falta cadastrar Valores de Mensalidade", MsgBoxStyle.Critical)

            Else

                ' The empty default is replaced by today's date so that all later CDate, Month and
                ' Year calls have a value.
                If byData = "" Then
                    byData = Today
                End If

                'feito 25/08/2017
                '' FNRepacto - repacto de parcelas com meses de Carencia
                If oRecordsetZ.Fields("MesesCarencia") > 0 Then
                    ' The reference month is moved back by MesesCarencia, borrowing from the year
                    ' when needed. For example, month 2 minus 3 gives -1, so the year drops by one
                    ' and the month becomes 11.
                    intMonthAux = Month(CDate(byData))
                    intYearAux = Year(CDate(byData))
                    intMonthAux = intMonthAux - oRecordsetZ.Fields("MesesCarencia")
                    ' This handles a shift of 12 months or more. For example, month 2 minus 15
                    ' gives -13, which becomes month 11 two years earlier.
                    If intMonthAux <= -12 Then
                        intYearAux = intYearAux - 2
                        intMonthAux = intMonthAux + 24
                    End If
                    If intMonthAux <= 0 Then
                        intYearAux = intYearAux - 1
                        intMonthAux = intMonthAux + 12
                    End If

                    ' The string is rebuilt in dd/MM/yyyy form, keeping the original day with the
                    ' shifted month and year.
                    byData = Format(CDate(byData).Day, "00") & "/" & Format(intMonthAux, "00") & "/" & intYearAux

                    ' If the kept day does not exist in the new month, such as day 31 in month 4,
                    ' the day part is replaced. The new day comes from glCommander.DiasdoMes, and
                    ' the "/MM/yyyy" tail is kept.
                    If Not IsDate(byData) Then
                        byData = glCommander.DiasdoMes(CByte(intMonthAux), intYearAux) & Right(byData, 8)
                    End If

                End If

                '######## Feito em 02/10/2017

                If glCommander.ValNull(oRecordsetZ.Fields("AnosCarencia"), "**") > 0 Then
                    ' A positive AnosCarencia overrides any month shift. The reference date
                    ' becomes 31/12 of the reference year minus AnosCarencia, so year Y with 1
                    ' gives 31/12 of Y-1.
                    byData = "31/12/" & Year(CDate(byData)) - oRecordsetZ.Fields("AnosCarencia")
                End If

                '######

                strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                ' This builds one row per installment with its signed balance, ordered by title
                ' and installment number, so the last row is the most recent installment.
                strSQL &= " FROM titulo"
                strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                'Inseridos em 31/10/2017
                strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                ' Single quotes in the series are doubled so they stay inside the SQL string
                ' literal.
                strSQL &= " WHERE titulo.Serie = '" & Replace(bySerie, "'", "''") & "' and forcli = " & byForcli
                strSQL &= " and tituloparcelas.DataVcto <= " & glCommander.DataPesquisa(byData)
                strSQL &= " and Forcli.DataCadastro < tituloparcelas.DataVcto " 'Inseridos em 31/10/2017

                ' In January the previous year's titles are included too, so that year's
                ' installment 12 can still be seen.
                If Month(CDate(byData)) = 1 Then
                    strSQL &= " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                Else
                    strSQL &= " and titulo.Titulo >= " & Year(CDate(byData))
                End If

                strSQL &= " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                strSQL &= " ORDER by titulo, tituloparcelas.parcela "

                OpenService(oRecordsetZ, strSQL, "titulo", "CRP0001", False, True, 0)

                ' If no installment is due yet, the member is up to date only when some
                ' installment due on or after the reference date is already fully settled.
                If oRecordsetZ.EOF Then

                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If

                    strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                    strSQL &= " FROM titulo"
                    strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                    strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                    strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                    strSQL &= " WHERE titulo.Serie = '" & Replace(bySerie, "'", "''") & "' and forcli = " & byForcli
                    strSQL &= " and tituloparcelas.DataVcto >= " & glCommander.DataPesquisa(byData)
                    strSQL &= " and Forcli.DataCadastro < tituloparcelas.DataVcto " 'Inseridos em 31/10/2017

                    If Month(CDate(byData)) = 1 Then
                        strSQL &= " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                    Else
                        strSQL &= " and titulo.Titulo >= " & Year(CDate(byData))
                    End If

                    strSQL &= " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                    ' HAVING keeps only installments whose signed entries sum to zero.
                    strSQL &= " HAVING sum(valor * tipocontas.tipoacao) = 0 "
                    strSQL &= " ORDER by titulo, tituloparcelas.parcela "

                    OpenService(oRecordsetZ, strSQL, "tituloparcelas", "CRP0001", False, True, 0)

                    If Not oRecordsetZ.EOF Then
                        EmDia = True
                    End If

                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If

                Else
                    ' Because of the ORDER BY, the last row is the latest due installment.
                    oRecordsetZ.MoveLast()

                    ' In January, a last installment of 12 from the previous year is accepted as
                    ' current.
                    If oRecordsetZ.Fields("titulo") = Year(CDate(byData)) - 1 And oRecordsetZ.Fields("parcela") = 12 And Month(CDate(byData)) = 1 Then
                        blnANDAnterior = True
                    End If
                    ' The member is behind if the latest due installment is from an earlier year
                    ' without the January exception, or if its number is below the reference month
                    ' minus one. For example, in month 5 a last installment of 3 fails and an
                    ' installment of 4 passes. In January the second test can never fail.
                    If (Not blnANDAnterior And oRecordsetZ.Fields("titulo") < Year(CDate(byData))) Or oRecordsetZ.Fields("parcela") < Month(CDate(byData)) - 1 Then
                        EmDia = False
                    Else
                        oRecordsetZ.MoveFirst()

                        Do While Not oRecordsetZ.EOF
                            ' All due balances are added up. Only an exact total of zero marks the
                            ' member as up to date.
                            dblTitulosReceber = dblTitulosReceber + oRecordsetZ.Fields("Saldo")
                            oRecordsetZ.MoveNext()
                        Loop

                        If dblTitulosReceber = 0 Then
                            EmDia = True
                        End If

                    End If

                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If

                    ' This runs whatever the outcome above. A settled installment due on or after
                    ' the reference date sets True even when the branch before it left False.
                    strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                    strSQL &= " FROM titulo"
                    strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                    strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                    strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                    strSQL &= " WHERE titulo.Serie = '" & Replace(bySerie, "'", "''") & "' and forcli = " & byForcli
                    strSQL &= " and tituloparcelas.DataVcto >= " & glCommander.DataPesquisa(byData)
                    strSQL &= " and Forcli.DataCadastro < tituloparcelas.DataVcto " 'Inseridos em 31/10/2017

                    If Month(CDate(byData)) = 1 Then
                        strSQL &= " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                    Else
                        strSQL &= " and titulo.Titulo >= " & Year(CDate(byData))
                    End If

                    strSQL &= " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                    strSQL &= " HAVING sum(valor * tipocontas.tipoacao) = 0 "
                    strSQL &= " ORDER by titulo, tituloparcelas.parcela "

                    OpenService(oRecordsetZ, strSQL, "tituloparcelas", "CRP0001", False, True, 0)

                    If Not oRecordsetZ.EOF Then
                        EmDia = True
                    End If

                    If oRecordsetZ.State = 1 Then
                        oRecordsetZ.Close()
                    End If
                End If
            End If

        End If
    End Function

    ''' <summary>
    ''' Evaluates every applicable fee definition from SindValores and returns the result of the
    ''' last one evaluated, unless an early Exit Function ends the loop. byTipo selects a single
    ''' TipoContas, and byDataPagamentoAte limits which entries count by their Data.
    ''' </summary>
    Public Function SINDEmDia(ByVal byForcli As Long, Optional ByVal byData As String = "", Optional ByVal byTipo As Int32 = 0, Optional ByVal byDataPagamentoAte As String = "") As Boolean
        Dim oRecordsetZ As New Recordset
        Dim oRecordset1Z As New Recordset
        Dim oRecordsetCodigoZ As New Recordset
        Dim oRecordsetParcela As New Recordset
        Dim blnANDAnterior As Boolean
        Dim strSQL As String
        Dim dblTitulosReceber As Double
        Dim intMonthAux As Integer, intYearAux As Integer
        Dim intYear As Int32
        Dim strDataBase As String
        SINDEmDia = False

        dblTitulosReceber = 0

        ' The default is today's date. strDataBase keeps this original reference date because
        ' byData is shifted per fee.
        If byData = "" Then
            byData = Today
        End If
        strDataBase = byData

        ' The LEFT JOIN returns the Forcli row even without a ForcliAux row, so Categoria may be
        ' null, which is why it is read through ValNull. With no Forcli row at all, the result is
        ' False.
        strSQL = " SELECT Forcli.DebitoEmConta,Categoria,Inativo FROM Forcli LEFT JOIN ForcliAux ON Forcli.Codigo = ForcliAux.Forcli WHERE Forcli.Codigo = " & byForcli
        OpenService(oRecordsetZ, strSQL, "Forcli", "GERAL", False, True, 0)
        If oRecordsetZ.EOF Then
            If oRecordsetZ.State = 1 Then
                oRecordsetZ.Close()
            End If
            Exit Function
        End If

        strSQL = "SELECT Codigo,Nome,ControleAnoMes,DebitoEmContaEmDia,IsentoEmDia,Carencia,Serie,ContribuicaoSindicalEmDia "
        strSQL = strSQL & " FROM DIVERSOS..SindValores as SindValores "
        strSQL = strSQL & " INNER JOIN TipoContas ON TipoContas.Codigo = SindValores.TipoContas "

        If byTipo > 0 Then
            ' With a positive byTipo only that account type is evaluated. Otherwise every fee
            ' flagged ValorParaSeAssociar = 1 is evaluated.
            strSQL = strSQL & " WHERE SINDValores.TipoContas = " & byTipo & ""
        Else
            strSQL = strSQL & " WHERE ValorParaSeAssociar = 1 "
        End If

        ' For each TipoContas only the definition with the latest Data is used. The GROUP BY
        ' collapses rows that repeat the same selected columns.
        strSQL = strSQL & " and Data = (select max(data)FROM DIVERSOS..SindValores as SindValoresData WHERE SindValoresData.TipoContas = SindValores.TipoContas)"
        strSQL = strSQL & " GROUP BY Codigo,Nome,ControleAnoMes,DebitoEmContaEmDia,IsentoEmDia,Carencia,Serie,ContribuicaoSindicalEmDia "
        strSQL = strSQL & " ORDER BY Codigo "

        OpenService(oRecordsetCodigoZ, strSQL, "SindValores", "CRP0001", False, True, 0)

        If Not oRecordsetCodigoZ.EOF Then
            Do While Not oRecordsetCodigoZ.EOF
                ' The state is reset for each fee row, so an earlier True does not carry over.
                ' Only the last row processed decides the returned value.
                SINDEmDia = False
                byData = strDataBase
                blnANDAnterior = False
                dblTitulosReceber = 0
                ' Debit-in-account counts as up to date only when both the fee's
                ' DebitoEmContaEmDia flag and the member's DebitoEmConta flag are 1.
                If oRecordsetCodigoZ.Fields("DebitoEmContaEmDia") = 1 And oRecordsetZ.Fields("DebitoEmConta") = 1 Then
                    SINDEmDia = True
                Else

                    ' The exemption shortcut applies only if the fee allows it with IsentoEmDia =
                    ' 1 and the member's Categoria is 1.
                    If oRecordsetCodigoZ.Fields("IsentoEmDia") = 1 Then
                        If glCommander.ValNull(oRecordsetZ.Fields("Categoria"), "**") = 1 Then
                            SINDEmDia = True
                        End If
                    End If
                End If
                ' The syndical-contribution shortcut applies only when the member has no active
                ' dependents with CobrarValorAdicional = 1.
                If oRecordsetCodigoZ.Fields("ContribuicaoSindicalEmDia") = 1 Then
                    'pesquisa dependente
                    OpenService(oRecordset1Z, "select count(codigo) as NumDependentes from dependente Where Inativo = 0 and CobrarValorAdicional = 1 AND Forcli = " & byForcli, "dependente", "GERAL", False, True, 0)
                    ' At this point byData still equals the original reference date, because it is
                    ' restored at the top of each loop pass.
                    If glCommander.ValNull(oRecordset1Z.Fields("NumDependentes"), "**") = 0 Then
                        ' pesquisa a data da última contribuição sindical quitada
                        intYear = Year(CDate(byData))
                        strSQL = "select max(ano) as UltimoPgto from ContribuicaoSindical where Socio = " & byForcli
                        OpenService(oRecordset1Z, strSQL, "ContribuicaoSindical", "GERAL", False, True, 0)
                        If glCommander.ValNull(oRecordset1Z.Fields("UltimoPgto"), "**") > 0 Then
                            ' The member is up to date when the latest paid ContribuicaoSindical
                            ' year is at least the reference year.
                            If CInt(oRecordset1Z.Fields("UltimoPgto")) >= intYear Then
                                SINDEmDia = True
                            End If
                        End If
                    End If
                End If
                ' The installment checks run only when no shortcut above has already produced
                ' True.
                If SINDEmDia = False Then
                    ' With ControleAnoMes = 0, Carencia is treated as a number of years. For year
                    ' Y and Carencia 1, any fully settled Nivel 12 installment in titles from Y-1
                    ' onward makes the member up to date.
                    If oRecordsetCodigoZ.Fields("ControleAnoMes") = 0 Then
                        intYearAux = Year(CDate(byData)) - oRecordsetCodigoZ.Fields("Carencia")
                        strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                        strSQL &= " FROM titulo"
                        strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                        strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                        'Inseridos em 31/10/2017
                        strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                        strSQL = strSQL & " WHERE titulo.Nivel = 12 and titulo.Serie = '" & oRecordsetCodigoZ.Fields("Serie") & "' and forcli = " & byForcli

                        strSQL = strSQL & " and titulo.Titulo >= " & intYearAux

                        ' When given, byDataPagamentoAte drops entries dated after it from every
                        ' balance in this function.
                        If byDataPagamentoAte <> "" Then
                            strSQL = strSQL & " and TituloParcelas.Data <= " & glCommander.DataPesquisa(byDataPagamentoAte)
                        End If
                        strSQL = strSQL & " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                        strSQL = strSQL & " HAVING sum(valor * tipocontas.tipoacao) = 0 "
                        strSQL = strSQL & " ORDER by titulo, tituloparcelas.parcela "
                        OpenService(oRecordset1Z, strSQL, "tituloparcelas", "CRP0001", False, True, 0)

                        If Not oRecordset1Z.EOF Then
                            SINDEmDia = True
                        End If
                    Else
                        ' In month-controlled mode, a member with no title in this series gets
                        ' False at once, and the remaining fee rows are never evaluated.
                        strSQL = "SELECT top 1 controle FROM titulo WHERE Serie = '" & oRecordsetCodigoZ.Fields("Serie") & "' and forcli = " & byForcli
                        OpenService(oRecordset1Z, strSQL, "titulo", "CRP0001", False, True, 0)
                        If oRecordset1Z.EOF Then
                            SINDEmDia = False
                            If oRecordset1Z.State = 1 Then
                                oRecordset1Z.Close()
                            End If
                            If oRecordsetZ.State = 1 Then
                                oRecordsetZ.Close()
                            End If
                            If oRecordsetCodigoZ.State = 1 Then
                                oRecordsetCodigoZ.Close()
                            End If
                            Exit Function
                        End If

                        If oRecordset1Z.State = 1 Then
                            oRecordset1Z.Close()
                        End If

                        intMonthAux = Month(CDate(byData))
                        intYearAux = Year(CDate(byData))
                        ' Here Carencia is a number of months, and the date is shifted with the
                        ' same year-borrowing rule as in EmDia.
                        intMonthAux = intMonthAux - oRecordsetCodigoZ.Fields("Carencia")
                        If intMonthAux <= -12 Then
                            intYearAux = intYearAux - 2
                            intMonthAux = intMonthAux + 24
                        End If
                        If intMonthAux <= 0 Then
                            intYearAux = intYearAux - 1
                            intMonthAux = intMonthAux + 12
                        End If

                        ' byData is overwritten here and restored from strDataBase at the start of
                        ' the next fee row.
                        byData = Format(CDate(byData).Day, "00") & "/" & Format(intMonthAux, "00") & "/" & intYearAux

                        If Not IsDate(byData) Then
                            byData = glCommander.DiasdoMes(CByte(intMonthAux), intYearAux) & Right(byData, 8)
                        End If

                        strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                        strSQL &= " FROM titulo"
                        strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                        strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                        'Inseridos em 31/10/2017
                        strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                        strSQL = strSQL & " WHERE titulo.Nivel = 12 and titulo.Serie = '" & oRecordsetCodigoZ.Fields("Serie") & "' and forcli = " & byForcli
                        ' Only Nivel 12 installments due on or before the shifted date are
                        ' counted.
                        strSQL = strSQL & " and tituloparcelas.DataVcto <= " & glCommander.DataPesquisa(byData)

                        If byDataPagamentoAte <> "" Then
                            strSQL = strSQL & " and TituloParcelas.Data <= " & glCommander.DataPesquisa(byDataPagamentoAte)
                        End If

                        ' The January rule again lets the previous year's titles be considered.
                        If Month(CDate(byData)) = 1 Then
                            strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                        Else
                            strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData))
                        End If

                        strSQL = strSQL & " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                        strSQL = strSQL & " ORDER by titulo, tituloparcelas.parcela "
                        OpenService(oRecordsetParcela, strSQL, "titulo", "CRP0001", False, True, 0)

                        ' With nothing due yet, this fee's answer depends on whether any
                        ' installment due on or after the date is already settled.
                        If oRecordsetParcela.EOF Then
                            strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                            strSQL = strSQL & " FROM titulo"
                            strSQL = strSQL & " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                            strSQL = strSQL & " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                            'Inseridos em 31/10/2017
                            strSQL = strSQL & " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                            strSQL = strSQL & " WHERE titulo.Serie = '" & oRecordsetCodigoZ.Fields("Serie") & "' and forcli = " & byForcli
                            strSQL = strSQL & " and tituloparcelas.DataVcto >= " & glCommander.DataPesquisa(byData)

                            If byDataPagamentoAte <> "" Then
                                strSQL = strSQL & " and TituloParcelas.Data <= " & glCommander.DataPesquisa(byDataPagamentoAte)
                            End If

                            If Month(CDate(byData)) = 1 Then
                                strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                            Else
                                strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData))
                            End If

                            strSQL = strSQL & " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                            strSQL = strSQL & " HAVING sum(valor * tipocontas.tipoacao) = 0 "
                            strSQL = strSQL & " ORDER by titulo, tituloparcelas.parcela "
                            ' This result is returned at once, and all open recordsets are closed
                            ' before the exit.
                            OpenService(oRecordset1Z, strSQL, "titulo", "CRP0001", False, True, 0)

                            If Not oRecordset1Z.EOF Then
                                SINDEmDia = True
                            End If

                            If oRecordset1Z.State = 1 Then
                                oRecordset1Z.Close()
                            End If
                            If oRecordsetParcela.State = 1 Then
                                oRecordsetParcela.Close()
                            End If
                            If oRecordsetZ.State = 1 Then
                                oRecordsetZ.Close()
                            End If
                            If oRecordsetCodigoZ.State = 1 Then
                                oRecordsetCodigoZ.Close()
                            End If
                            Exit Function
                        Else
                            ' The row before the last, not the last row, is the one compared with
                            ' the reference month below.
                            oRecordsetParcela.MoveLast()
                            oRecordsetParcela.MovePrevious()

                            ' The January carry-over from installment 12 of the previous year
                            ' applies only when the fee has no Carencia.
                            If oRecordsetCodigoZ.Fields("Carencia") = 0 Then
                                If oRecordsetParcela.Fields("titulo") = Year(CDate(byData)) - 1 And oRecordsetParcela.Fields("parcela") = 12 And Month(CDate(byData)) = 1 Then
                                    blnANDAnterior = True
                                End If
                            End If
                            ' This test is stricter than the one in EmDia. In month 5 the examined
                            ' installment must be number 5 or higher, otherwise the member is
                            ' behind.
                            If (Not blnANDAnterior And oRecordsetParcela.Fields("titulo") < Year(CDate(byData))) Or oRecordsetParcela.Fields("parcela") < Month(CDate(byData)) Then
                                SINDEmDia = False
                            Else
                                oRecordsetParcela.MoveFirst()
                                Do While Not oRecordsetParcela.EOF
                                    ' The balances of all due installments are added up, and only
                                    ' an exact zero total sets True.
                                    dblTitulosReceber = dblTitulosReceber + oRecordsetParcela.Fields("Saldo")
                                    oRecordsetParcela.MoveNext()
                                Loop
                                If dblTitulosReceber = 0 Then
                                    SINDEmDia = True
                                End If
                            End If
                            If oRecordsetParcela.State = 1 Then
                                oRecordsetParcela.Close()
                            End If

                            ' As in EmDia, a settled installment due on or after the shifted date
                            ' can still turn a False from above into True. Evaluation then moves
                            ' on to the next fee row.
                            strSQL = "SELECT titulo, tituloparcelas.parcela, sum(valor * tipocontas.tipoacao) as Saldo "
                            strSQL &= " FROM titulo"
                            strSQL &= " INNER join tituloparcelas on titulo.controle = tituloparcelas.controletitulo "
                            strSQL &= " INNER join tipocontas on tituloparcelas.tipo = tipocontas.codigo "
                            'Inseridos em 31/10/2017
                            strSQL &= " INNER join GERAL.DBO.Forcli as Forcli ON Titulo.forcli = forcli.codigo "

                            strSQL = strSQL & " WHERE titulo.Serie = '" & oRecordsetCodigoZ.Fields("Serie") & "' and forcli = " & byForcli
                            strSQL = strSQL & " and tituloparcelas.DataVcto >= " & glCommander.DataPesquisa(byData)

                            If byDataPagamentoAte <> "" Then
                                strSQL = strSQL & " and TituloParcelas.Data <= " & glCommander.DataPesquisa(byDataPagamentoAte)
                            End If

                            If Month(CDate(byData)) = 1 Then
                                strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData)) - 1
                            Else
                                strSQL = strSQL & " and titulo.Titulo >= " & Year(CDate(byData))
                            End If

                            strSQL = strSQL & " GROUP by titulo.controle, tituloparcelas.parcela, titulo "
                            strSQL = strSQL & " HAVING sum(valor * tipocontas.tipoacao) = 0 "
                            strSQL = strSQL & " ORDER by titulo, tituloparcelas.parcela "
                            OpenService(oRecordset1Z, strSQL, "titulo", "CRP0001", False, True, 0)

                            If Not oRecordset1Z.EOF Then
                                SINDEmDia = True
                            End If

                            If oRecordset1Z.State = 1 Then
                                oRecordset1Z.Close()
                            End If
                        End If

                    End If
                End If
                ' Moving to the next fee row restarts the evaluation and can overwrite the result
                ' decided for this row.
                oRecordsetCodigoZ.MoveNext()
            Loop
        End If
        ' This final cleanup closes only the recordsets that are still open, which is the State =
        ' 1 check.
        If oRecordset1Z.State = 1 Then
            oRecordset1Z.Close()
        End If
        If oRecordsetParcela.State = 1 Then
            oRecordsetParcela.Close()
        End If

        If oRecordsetZ.State = 1 Then
            oRecordsetZ.Close()
        End If

        If oRecordsetCodigoZ.State = 1 Then
            oRecordsetCodigoZ.Close()
        End If

    End Function

#End Region

End Module
