' Procedures in the PDV module that settle change and discount amounts for a sale held in the
' local SQLite cupom database (dbCupomLite), reading customer and agreement data from dbGeralLite.
' RatearTroco spreads any overpayment across the sale's payment rows, while
' CalculaDescontoConvenioX and GravaDescontoSindicato compute a discount, write it to
' Movimento.ValorDesconto and then call RatearDesconto. Because RatearTroco subtracts
' Movimento.ValorDesconto when it computes the sale total, change computed before a discount is
' written no longer matches the new total until RatearTroco runs again. Each update stamps DataAlt
' with the current date and time and OperadorAlt with glCodigoOperador.
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Web.Services.Protocols
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports CentralCompumate.Net
Imports CentralPix.Net
Imports System.Web.UI.WebControls
Imports System.Data.Common
Imports System.Web

Partial Module PDV
    ''' <summary>
    ''' Recomputes the change (Troco) for one sale and assigns it to payment rows, filling whole
    ''' rows before moving on, in a fixed order of IndiceFormaPgto groups: 3, 1, 4, 7, 6, then 5.
    ''' </summary>
    Public Sub RatearTroco(byControleMovimento As String)
        Dim lTbl As New SQLiteData.RecordsetSQLite
        Dim lTblCondPgto As New SQLiteData.RecordsetSQLite
        Dim lTblUpdCondPgto As New Recordset
        Dim lSQL = ""

        ' Doubles single quotes so the key can be placed inside the quoted SQL literals built
        ' below.
        byControleMovimento = Replace(byControleMovimento, "'", "''")
        ' Clears Troco on all of the sale's payment rows first, so a repeated call starts from
        ' zero and never adds to amounts left by an earlier run.
        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto SET Troco = 0 WHERE ItemControle = '" & byControleMovimento & "'")
        ' Sale total is the sum of items with ECFStatusItem = 0, minus discount, plus surcharge
        ' and other values; the GROUP BY on the header columns yields a single row for the sale.
        lTbl.Open("SELECT (SUM(IFNULL(MovimentoItem.TotalItem,0)) - IFNULL(Movimento.ValorDesconto,0) + IFNULL(Movimento.ValorAcrescimo,0) + IFNULL(Movimento.ValorOutros,0)) AS TotalNotaCalc FROM Movimento INNER JOIN MovimentoItem ON Movimento.Controle = MovimentoItem.ItemControle WHERE Movimento.Controle = '" & byControleMovimento & "' AND MovimentoItem.ECFStatusItem = 0 GROUP BY Movimento.ValorDesconto, Movimento.ValorAcrescimo, Movimento.ValorOutros", dbCupomLite, True)
        ' No active items means no row here, and the procedure ends with every Troco left at zero.
        If lTbl.EOF Then
        Else
            lSQL = "SELECT IFNULL(SUM(IFNULL(MovimentoCondicaoPgto.Valor,0)),0) AS ValorPago"
            lSQL &= " FROM MovimentoCondicaoPgto"
            lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "'"
            lTblCondPgto.Open(lSQL, dbCupomLite, True)
            ' Change exists only when payments exceed the total; an exactly paid or underpaid sale
            ' keeps all Troco at zero.
            If Not lTblCondPgto.EOF AndAlso lTblCondPgto("ValorPago") > lTbl("TotalNotaCalc") Then
                ' Example: total 95.00 and payments of 50.00 plus 60.00 give ValorPago 110.00 and
                ' a change of 15.00.
                Dim ldTroco As Double = lTblCondPgto("ValorPago") - lTbl("TotalNotaCalc")

                ' Payment rows under IndiceFormaPgto 3 are offered the change first; the join to
                ' the attached PDV database supplies each row's IndiceFormaPgto.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 3"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    ' When the remaining change fits inside this row, the row takes all of it;
                    ' with 15.00 left and a 50.00 row, Troco becomes 15.00.
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ' Subtracting the value from itself sets the remaining change to zero, so
                        ' the check below leaves the procedure.
                        ldTroco -= ldTroco
                    Else
                        ' Otherwise the row's full Valor is used as its Troco and the rest moves
                        ' on; with 10.00 left and a 10.00 row, Troco is 10.00 and nothing remains.
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    ' Stops as soon as the change is fully placed, so later rows and groups keep
                    ' Troco at zero.
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop

                ' Second group, IndiceFormaPgto 1, runs only if change remains after every row of
                ' group 3; the loop body matches the one above.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 1"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ldTroco -= ldTroco
                    Else
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop

                ' Third group, IndiceFormaPgto 4, receives whatever change groups 3 and 1 could
                ' not absorb.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 4"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ldTroco -= ldTroco
                    Else
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop

                ' Fourth group, IndiceFormaPgto 7, handled the same way.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 7"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ldTroco -= ldTroco
                    Else
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop

                ' Fifth group, IndiceFormaPgto 6, handled the same way.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 6"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ldTroco -= ldTroco
                    Else
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop

                ' Last group, IndiceFormaPgto 5; change still left after it, such as change on a
                ' sale paid only under other indices, is recorded on no row.
                lSQL = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.Valor"
                lSQL &= " FROM MovimentoCondicaoPgto"
                lSQL &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
                lSQL &= " WHERE MovimentoCondicaoPgto.ItemControle = '" & byControleMovimento & "' AND CondicoesPgto.IndiceFormaPgto = 5"
                lTblCondPgto.Open(lSQL, dbCupomLite, True)
                Do While Not lTblCondPgto.EOF
                    If ldTroco < lTblCondPgto("Valor") Then
                        lTblUpdCondPgto.Add()
                        lTblUpdCondPgto.Add("Troco", Format(ldTroco, "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                        ldTroco -= ldTroco
                    Else
                        ldTroco -= lTblCondPgto("Valor")
                        lTblUpdCondPgto.Add("")
                        lTblUpdCondPgto.Add("Troco", Format(lTblCondPgto("Valor"), "0.00"), Recordset.TP.Decimal_0)
                        lTblUpdCondPgto.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                        lTblUpdCondPgto.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                        dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & lTblUpdCondPgto.Update(False) & " WHERE Controle = '" & lTblCondPgto("Controle").ToString & "'")
                    End If
                    If ldTroco <= 0 Then Exit Sub
                    lTblCondPgto.MoveNext()
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works out the agreement (Convenio) discount for a customer's sale, truncated to cents,
    ''' optionally writing it to the sale and spreading it with RatearDesconto; returns 0 whenever
    ''' an early exit is taken.
    ''' </summary>
    Public Function CalculaDescontoConvenioX(byForcli As Long, byMovimentoControle As String, byFormaPgtoConvenio As Boolean, byGravaDesconto As Boolean) As Double
        Dim lTbl As New SQLiteData.RecordsetSQLite
        Dim lTblConvenioPlacas As New SQLiteData.RecordsetSQLite
        Dim lPercDesconto As Double
        Dim lTotalItem As Double
        Dim lValorDescontoConvenio As Double = 0
        Dim lSQL As String
        Dim lTblUpd As New SQLiteData.RecordsetSQLite
        ' Escaped copy of the key for SQL literals; the unescaped value is what gets passed on to
        ' RatearDesconto.
        Dim lControleSQL As String = Replace(byMovimentoControle, "'", "''")

        lSQL = "SELECT Convenio.PercDesconto, Forcli.Convenio"
        lSQL &= " FROM Forcli"
        lSQL &= " LEFT JOIN Convenio ON Forcli.Convenio = Convenio.Codigo"
        lSQL &= " WHERE Forcli.Codigo = " & byForcli
        lTbl.Open(lSQL, dbGeralLite, True)
        ' An unknown customer, or one whose agreement code reads as 0, gets no discount.
        If lTbl.EOF Then Exit Function
        If glCommander.ValNull(lTbl("Convenio"), "**") = 0 Then Exit Function

        lSQL = "SELECT Controle"
        lSQL &= " FROM ConvenioPlaca"
        lSQL &= " WHERE Convenio = " & lTbl("Convenio")
        lTblConvenioPlacas.Open(lSQL, dbGeralLite, True)
        ' When the agreement has plates registered, the discount applies only to sales whose
        ' vehicle plate matches one of them; agreements with no plates skip this check.
        If Not lTblConvenioPlacas.EOF Then
            lSQL = "SELECT Movimento.Controle"
            lSQL &= " FROM Movimento"
            ' Plates are compared after trimming both sides, and a blank or null PostoPlaca never
            ' matches, so the function returns 0.
            lSQL &= " INNER JOIN PDV.ConvenioPlaca AS ConvenioPlaca ON ConvenioPlaca.Convenio = " & lTbl("Convenio") & " AND RTRIM(LTRIM(ConvenioPlaca.Placa)) = RTRIM(LTRIM(Movimento.PostoPlaca))"
            lSQL &= " WHERE Movimento.Controle = '" & lControleSQL & "' AND IFNULL(Movimento.PostoPlaca,'') <> ''"
            lTblConvenioPlacas.Open(lSQL, dbCupomLite, True)
            If lTblConvenioPlacas.EOF Then Exit Function
        End If

        ' The percentage comes from the Convenio row joined to the customer in the first query.
        lPercDesconto = CDbl(glCommander.ValNull(lTbl("PercDesconto"), "**"))
        ' Only items allowing a discount count here; this sum does not filter on ECFStatusItem,
        ' unlike the total used by RatearTroco.
        lTblConvenioPlacas.Open("SELECT SUM(TotalItem) AS TotalItem FROM MovimentoItem WHERE NaoPermitirDesconto = 0 AND ItemControle = '" & lControleSQL & "'", dbCupomLite, True)
        If Not lTblConvenioPlacas.EOF Then lTotalItem = glCommander.ValNull(lTblConvenioPlacas("TotalItem"), "**")

        ' Truncates to cents instead of rounding: 123.45 at 7% gives 8.6415, then 864.15, Int
        ' gives 864, and the result is 8.64.
        lValorDescontoConvenio = lTotalItem * lPercDesconto / 100
        lValorDescontoConvenio = Int(lValorDescontoConvenio * 100)
        lValorDescontoConvenio /= 100
        ' When the flag is set, the sale's ValorDesconto is replaced by this amount before
        ' RatearDesconto runs, so the spread uses the new value.
        If byGravaDesconto Then
            lTblUpd.Add("")
            lTblUpd.Add("ValorDesconto", lValorDescontoConvenio, SQLiteData.RecordsetSQLite.TP.Decimal_0)
            lTblUpd.Add("DataAlt", Today & " " & TimeOfDay, SQLiteData.RecordsetSQLite.TP.Data_Hora_3)
            lTblUpd.Add("OperadorAlt", glCodigoOperador, SQLiteData.RecordsetSQLite.TP.Inteiro_1)
            dbCupomLite.Execute("UPDATE Movimento " & lTblUpd.Update(False) & " WHERE Controle = '" & lControleSQL & "'")
            RatearDesconto(byMovimentoControle)
        End If
        ' The amount is returned whether or not it was saved.
        Return lValorDescontoConvenio
    End Function

    ''' <summary>
    ''' Asks an online service for a union member's discount percentage and, when one is returned,
    ''' writes the resulting discount to the current sale held in glTblMovimento.
    ''' </summary>
    Public Sub GravaDescontoSindicato()
        Dim lTbl As New SQLiteData.RecordsetSQLite
        Dim lTblUpd As New Recordset
        Dim lSQL As String

        ' Reset first, so any early exit or exception leaves the global at zero rather than a
        ' value from an earlier sale.
        glDescontoSindicatoValor = 0
        ' Applies only for the company configuration type 11, a sale with a customer set, and a
        ' customer flagged with TipoDescontoSocial = 1.
        If gltblFilial("TipoEmpresaConfiguracao") = 11 Then
          If glMovimentoForcli > 0 Then
            lTbl.Open("SELECT 1 FROM Forcli WHERE Codigo = " & glMovimentoForcli & " AND TipoDescontoSocial = 1", dbGeralLite, True)
            If Not lTbl.EOF Then
                ' The percentage comes only from the online service; when offline, no discount is
                ' applied and the value stays zero.
                If VerificaConexaoONLINE() Then
                    Dim lfrmMensagem As New frmMensagem("Buscando Descontos, Aguarde...", "Sócio em dia...", frmMensagem.TipoMensagem.Mensagem, 1)
                    Dim lPercentualDesconto As Decimal

                    lfrmMensagem.Show()
                    Try
                        ' Lets the waiting message be drawn before the blocking service call.
                        DoEvents()

                        ' Batch written in SQL Server syntax: it declares an output variable, runs
                        ' the SindEmDia procedure with the customer code, and selects the returned
                        ' percentage as one row.
                        lSQL = "DECLARE @RetornarPecentual MONEY"
                        lSQL &= " EXEC SindEmDia  " & glMovimentoForcli & ", '', 0, '', 0, 0, @RetornarPecentual OUTPUT, 1"
                        lSQL &= " SELECT @RetornarPecentual AS PercentualDesconto"
                        lTbl.OpenService(lSQL, "SindEmDia", "GERAL", False, True)
                        If Not lTbl.EOF Then
                            ' A zero or null percentage leaves the sale unchanged.
                            If glCommander.ValNull(lTbl("PercentualDesconto"), "**") > 0 Then
                                lPercentualDesconto = lTbl("PercentualDesconto")

                                lSQL = "SELECT SUM(TotalItem) AS TotalItem"
                                lSQL &= " FROM MovimentoItem"
                                lSQL &= " WHERE ItemControle = '" & glTblMovimento("Controle").ToString & "'"
                                ' By default items marked NaoPermitirDesconto are excluded; a
                                ' nonzero glUsarValorBrutoParaDesconto bases the discount on every
                                ' item of the sale.
                                If glUsarValorBrutoParaDesconto = 0 Then lSQL &= " AND NaoPermitirDesconto = 0"

                                lTbl.Open(lSQL, dbCupomLite, True)
                                If Not lTbl.EOF Then
                                    If glCommander.ValNull(lTbl("TotalItem"), "**") > 0 Then
                                        ' Rounded to cents through Format, unlike the truncation
                                        ' in CalculaDescontoConvenioX: 200.00 at 7.5% gives 15.00.
                                        glDescontoSindicatoValor = Format(lTbl("TotalItem") * lPercentualDesconto / 100, "0.00")

                                        lTblUpd.Add()
                                        lTblUpd.Add("ValorDesconto", glDescontoSindicatoValor, Recordset.TP.Decimal_0)
                                        lTblUpd.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data_Hora_3)
                                        lTblUpd.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Inteiro_1)
                                        ' The discount is stored on the sale first, so
                                        ' RatearDesconto and the following LerMovimento call work
                                        ' from the new value.
                                        dbCupomLite.Execute("UPDATE Movimento " & lTblUpd.Update(False) & " WHERE Controle = '" & glTblMovimento("Controle").ToString & "'")
                                        RatearDesconto(glTblMovimento("Controle").ToString)
                                        LerMovimento("")
                                    End If
                                End If
                            End If
                        End If

                    Finally
                        ' Closes the waiting message even if the service call or an update throws;
                        ' the exception still reaches the caller because nothing catches it.
                        lfrmMensagem.Dispose()
                    End Try
                End If
            End If
          End If
        End If
    End Sub

End Module
