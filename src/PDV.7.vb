' Works out due dates and installment rows for a sale's payment conditions, reads a customer's
' open balance, and stores or reads keyed text entries through the remote service. GravarParcelas
' reads the current sale (glTblMovimento) and its payment rows from the local SQLite cupom
' database. It splits each qualifying row into installments and writes them to MovimentoParcelas,
' calling CalculaDataVcto to step each due date forward. BuscarDataVcto proposes a first due date
' from the customer's fixed billing day or from the condition's first term. BuscarSaldo and the
' ConfigRelatorio routines go through MyExtensions.OpenService and Service.ExecuteService rather
' than the local databases.
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Security.Cryptography.X509Certificates
Imports CentralCompumate.Net.CRM
Imports CentralCompumate.Net.Movimento
Imports EnvioWhatsApp
Imports Namtuk
Imports RestSharp
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports System.Runtime
Imports CaldaRio.TEF.NET
Imports System.Data.Common
Imports System.Runtime.Remoting.Contexts

Partial Module PDV

    ''' <summary>
    ''' Returns a due date as a dd/MM/yyyy string. Customers with a fixed billing day (DiaDoVcto
    ''' &gt; 0) get that day, clamped to the month's length, in the current or a later month.
    ''' Otherwise the condition's Dias1 is added to the local date. When neither source yields a
    ''' valid date, the current day number is returned instead.
    ''' </summary>
    Public Function BuscarDataVcto(ByVal byForcli As Long, ByVal byCondicao As Long) As String
        Dim LTable As New SQLiteData.RecordsetSQLite
        Dim LTableCondicao As New SQLiteData.RecordsetSQLite
        Dim LData As Date
        Dim LDiasMes As Byte
        Dim LDataVcto As String = ""

        LTable.Open("Select DiaDoVcto, MesRefVcto from forcli where diadovcto > 0 and codigo = " & byForcli, dbGeralLite, True, 0, 10, 0)
        If Not LTable.EOF Then
            LDiasMes = glCommander.DiasdoMes(Today.Month, Today.Year)
            If LDiasMes < LTable("DiaDoVcto") Then
                ' Date strings are built day-first and converted to Date under the current
                ' culture, so this relies on a day/month/year short-date format. A billing day of
                ' 31 in a 30-day month becomes day 30.
                LData = Format(LDiasMes, "00") & "/" & Format(Today.Month, "00") & "/" & Format(Today.Year, "0000")
            Else
                LData = Format(LTable("DiaDoVcto"), "00") & "/" & Format(Today.Month, "00") & "/" & Format(Today.Year, "0000")
            End If

            ' A billing day already passed this month moves to the same day of next month. For
            ' example, billing day 10 with today the 15th gives the 10th of next month.
            If LData < Today Then
                LDiasMes = glCommander.DiasdoMes(DateAdd(DateInterval.Month, 1, LData).Month, Today.Year)
                If LDiasMes < LTable("DiaDoVcto") Then
                    LData = Format(LDiasMes, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                Else
                    LData = Format(LTable("DiaDoVcto"), "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                End If
            End If

            ' With no closing window, MesRefVcto = 1 pushes a due date still in the current month
            ' one more month ahead. With a window of N days, the date moves a month whenever today
            ' plus N is on or after it, so a sale inside the window falls into the following
            ' cycle.
            If glDiasFechamentoFatura = 0 Then
                If glCommander.ValNull(LTable("MesRefVcto"), "**") = 1 Then
                    If LData.Month = Today.Month Then
                        LDiasMes = glCommander.DiasdoMes(DateAdd(DateInterval.Month, 1, LData).Month, Today.Year)
                        If LDiasMes < LTable("DiaDoVcto") Then
                            LData = Format(LDiasMes, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                        Else
                            LData = Format(LTable("DiaDoVcto"), "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                        End If
                    End If
                End If
            Else
                If Not DateAdd(DateInterval.Day, glDiasFechamentoFatura, Today) < LData Then
                    LDiasMes = glCommander.DiasdoMes(DateAdd(DateInterval.Month, 1, LData).Month, Today.Year)
                    If LDiasMes < LTable("DiaDoVcto") Then
                        LData = Format(LDiasMes, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                    Else
                        LData = Format(LTable("DiaDoVcto"), "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Month, "00") & "/" & Format(DateAdd(DateInterval.Month, 1, LData).Year, "0000")
                    End If
                End If
            End If
            LDataVcto = Format(LData.Day, "00") & "/" & Format(LData.Month, "00") & "/" & Format(LData.Year, "0000")
        Else
            ' Fallback when the customer has no billing day: SQLite's local clock supplies today,
            ' cut to the date, and Dias1 days are added. A condition with Dias1 = 0 leaves the
            ' result empty. The Date result is turned into a string in the current culture's
            ' format.
            LTableCondicao.Open("SELECT Dias1, DATETIME('now','localtime') AS Hoje FROM CondicoesPgto WHERE Dias1 > 0 AND Codigo = " & byCondicao, dbGeralLite, True, 0, 10, 0)
            If Not LTableCondicao.EOF Then LDataVcto = DateAdd(DateInterval.Day, CDbl(LTableCondicao("Dias1")), CDate(Format(CDate(LTableCondicao("Hoje")), "yyyy/MM/dd")))
        End If

        If IsDate(LDataVcto) Then
            Return LDataVcto
        Else
            Return Today.Day
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the installment rows of the current sale. Existing MovimentoParcelas rows for the
    ''' sale are deleted first, so calling it again replaces rather than duplicates them. A sale
    ''' that is not found, or that has ECFStatus 11, ends after the delete with no installments.
    ''' </summary>
    Public Sub GravarParcelas()
        Dim LCommand As String
        Dim LDataVcto As Date
        Dim LDataParcela1 As Date
        Dim LPrazo As Integer
        Dim LTable As New SQLiteData.RecordsetSQLite
        Dim LTableCondicao As New SQLiteData.RecordsetSQLite
        Dim LParcelas As Integer
        Dim LRec As New CentralCompumate.Net.Recordset
        Dim LNumeroParcela As Integer
        Dim LCondicaoAnterior As Integer = 0
        Dim LAchouTitulo As Boolean = False
        Dim X As Integer
        Dim LValorParcela As Decimal
        Dim LValorParcelaAcumulada As Decimal
        Dim LValorCalcParcela As Decimal

        dbCupomLite.Execute("DELETE FROM MovimentoParcelas WHERE ItemControle = '" & glTblMovimento("Controle").ToString & "'")

        LCommand = "SELECT Controle, Data, Forcli, ECFStatus"
        LCommand = LCommand & " FROM Movimento"
        LCommand = LCommand & " WHERE Controle = '" & glTblMovimento("Controle").ToString & "'"
        LTable.Open(LCommand, dbCupomLite, True, 0, 10, 0)
        If LTable.EOF Then Exit Sub 'chamado 2156

        If LTable("ECFStatus") = 11 Then
            Exit Sub
        End If

        LNumeroParcela = 0
        LCondicaoAnterior = 0

        LCommand = "SELECT MovimentoCondicaoPgto.Controle, MovimentoCondicaoPgto.CondicaoPgto, MovimentoCondicaoPgto.Valor, CondicoesPgto.IndiceFormaPgto, IFNULL(MovimentoCondicaoPgto.DataVcto, " & glCommander.DataPesquisa(LTable("Data")) & ") AS DataVcto,"
        LCommand = LCommand & " CondicoesPgto.Parcelas, CondicoesPgto.Dias1, CondicoesPgto.Dias2, CondicoesPgto.Dias3, CondicoesPgto.Dias4, CondicoesPgto.Dias5, CondicoesPgto.Dias6, CondicoesPgto.Dias7,"
        LCommand = LCommand & " CondicoesPgto.Dias8, CondicoesPgto.Dias9, CondicoesPgto.Dias10, CondicoesPgto.TipoContas, TEFTransacao.NumeroParcelas AS TEFTransacaoNumeroParcelas"
        LCommand = LCommand & " FROM MovimentoCondicaoPgto"
        LCommand = LCommand & " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo "
        LCommand = LCommand & " LEFT JOIN TEFTransacao ON TEFTransacao.ControleOrigem = MovimentoCondicaoPgto.Controle"
        LCommand = LCommand & " WHERE ItemControle = '" & glTblMovimento("Controle").ToString & "'"
        ' Cash-type rows (IndiceFormaPgto 1 or 3) sort last. By the time they are read,
        ' LAchouTitulo already tells whether any receivable installment was written. The other
        ' rows keep Controle order.
        LCommand = LCommand & " ORDER BY CASE IndiceFormaPgto WHEN 1 THEN 1 WHEN 3 THEN 1 ELSE 0 END, MovimentoCondicaoPgto.Controle"

        LTableCondicao.Open(LCommand, dbCupomLite, True, 0, 10, 0)
        While Not LTableCondicao.EOF
            ' The installment count comes from the condition. It is replaced by the TEF
            ' transaction's count when that count is a positive number, and a count of 0 is
            ' treated as one installment.
            LParcelas = glCommander.ValNull(LTableCondicao("Parcelas"), "**")
            If IsNumeric(glCommander.ValNull(LTableCondicao("TEFTransacaoNumeroParcelas"), "")) Then
                If glCommander.ValNull(LTableCondicao("TEFTransacaoNumeroParcelas"), "**") > 0 Then
                    LParcelas = LTableCondicao("TEFTransacaoNumeroParcelas")
                End If
            End If
            If LParcelas = 0 Then LParcelas = 1

            'se for titulo ou duplicata, tem cliente e .. ou for crediario..
            If (LTableCondicao("IndiceFormaPgto") = 2 Or LTableCondicao("IndiceFormaPgto") = 5) And LTableCondicao("TipoContas") > 0 And LTable("Forcli") > 0 _
            Or LTableCondicao("IndiceFormaPgto") = 8 _
            Or LAchouTitulo And (LTableCondicao("IndiceFormaPgto") = 1 Or LTableCondicao("IndiceFormaPgto") = 3) And LTableCondicao("TipoContas") > 0 Then 'ou for dinheiro de contas a receber
                ' Since And binds tighter than Or, a row is kept in three cases: forms 2 or 5 with
                ' TipoContas > 0 and a customer on the sale, form 8 regardless, or forms 1 or 3
                ' with TipoContas > 0 once earlier installments exist. The starting date resets
                ' only when the condition code changes, so consecutive rows of one condition
                ' continue from the previous row's last date.
                If LTableCondicao("CondicaoPgto") <> LCondicaoAnterior Then LDataVcto = LTableCondicao("DataVcto")
                LCondicaoAnterior = LTableCondicao("CondicaoPgto")

                ' LNumeroParcela is not reset per row, so installment numbers run on across all
                ' receivable rows of the sale, while cash rows always record installment 1.
                LValorParcelaAcumulada = 0
                For X = 1 To LParcelas
                    If LTableCondicao("IndiceFormaPgto") = 1 Or LTableCondicao("IndiceFormaPgto") = 3 Then 'dinheiro
                        LNumeroParcela = 1
                    Else
                        LNumeroParcela = LNumeroParcela + 1
                    End If
                    ' Each installment is the remaining value over the remaining count, rounded up
                    ' to the cent when the third decimal is higher. Example: 100 in 3 gives 33.333
                    ' → 33.34, then 66.66/2 = 33.33, then 33.33/1 = 33.33, which totals 100.00.
                    LValorParcela = Math.Round((LTableCondicao("Valor") - LValorParcelaAcumulada) / (LParcelas - (X - 1)), 2, MidpointRounding.AwayFromZero)
                    LValorCalcParcela = Math.Round((LTableCondicao("Valor") - LValorParcelaAcumulada) / (LParcelas - (X - 1)), 3, MidpointRounding.AwayFromZero)
                    If LValorCalcParcela > LValorParcela Then
                        LValorParcela = Convert.ToDouble(LValorParcela) + 0.01
                    End If
                    LValorParcelaAcumulada = LValorParcelaAcumulada + LValorParcela
                    ' The last installment absorbs any leftover cents, so the installments add up
                    ' exactly to the row's Valor.
                    If X = LParcelas And LParcelas > 1 Then
                        LValorParcela = LValorParcela + (LTableCondicao("Valor") - LValorParcelaAcumulada)
                    End If

                    ' The first installment keeps the query's DataVcto, which is the stored date
                    ' or the sale date. Later ones, and the first one of a row after numbering has
                    ' passed 1, advance by a gap. The gap is Dias(X) minus Dias(X-1) when Dias(X)
                    ' is set, else 30; for example, Dias1 30 and Dias2 45 give a 15-day step.
                    ' Beyond installment 10 the gap is always 30.
                    If X >= 2 Or LNumeroParcela >= 2 Then
                        LPrazo = 30
                        If X = 2 And LTableCondicao("Dias2") > 0 Then
                            LPrazo = LTableCondicao("Dias2") - LTableCondicao("Dias1")
                        ElseIf X = 3 And LTableCondicao("Dias3") > 0 Then
                            LPrazo = LTableCondicao("Dias3") - LTableCondicao("Dias2")
                        ElseIf X = 4 And LTableCondicao("Dias4") > 0 Then
                            LPrazo = LTableCondicao("Dias4") - LTableCondicao("Dias3")
                        ElseIf X = 5 And LTableCondicao("Dias5") > 0 Then
                            LPrazo = LTableCondicao("Dias5") - LTableCondicao("Dias4")
                        ElseIf X = 6 And LTableCondicao("Dias6") > 0 Then
                            LPrazo = LTableCondicao("Dias6") - LTableCondicao("Dias5")
                        ElseIf X = 7 And LTableCondicao("Dias7") > 0 Then
                            LPrazo = LTableCondicao("Dias7") - LTableCondicao("Dias6")
                        ElseIf X = 8 And LTableCondicao("Dias8") > 0 Then
                            LPrazo = LTableCondicao("Dias8") - LTableCondicao("Dias7")
                        ElseIf X = 9 And LTableCondicao("Dias9") > 0 Then
                            LPrazo = LTableCondicao("Dias9") - LTableCondicao("Dias8")
                        ElseIf X = 10 And LTableCondicao("Dias10") > 0 Then
                            LPrazo = LTableCondicao("Dias10") - LTableCondicao("Dias9")
                        End If

                        ' When X is 1 here, LDataParcela1 still holds the first due date of an
                        ' earlier row.
                        LDataVcto = CalculaDataVcto(LDataVcto, LPrazo, LDataParcela1)

                    End If

                    ' Set after the date is final, so CalculaDataVcto can keep this row's first
                    ' due day for the later installments.
                    If X = 1 Then LDataParcela1 = LDataVcto
                    ' Each installment gets a new GUID as its Controle and links back to its
                    ' payment row through ControleMovimentoCondicaoPgto.
                    Dim LId As Guid = Guid.NewGuid
                    LRec.Add("", Nothing, CentralCompumate.Net.Recordset.TP.Numerico)
                    LRec.Add("Controle", LId.ToString, CentralCompumate.Net.Recordset.TP.Texto)
                    LRec.Add("ItemControle", glTblMovimento("Controle").ToString, CentralCompumate.Net.Recordset.TP.Texto)
                    LRec.Add("CondicaoPgto", LTableCondicao("CondicaoPgto"), CentralCompumate.Net.Recordset.TP.Inteiro)
                    LRec.Add("Parcela", LNumeroParcela, CentralCompumate.Net.Recordset.TP.Inteiro)
                    LRec.Add("DataVcto", LDataVcto, CentralCompumate.Net.Recordset.TP.Data)
                    LRec.Add("Valor", LValorParcela, CentralCompumate.Net.Recordset.TP.Numerico)
                    LRec.Add("ControleMovimentoCondicaoPgto", LTableCondicao("Controle"), CentralCompumate.Net.Recordset.TP.Texto)
                    LRec.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.Data)
                    LRec.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Inteiro)
                    dbCupomLite.Execute("INSERT INTO MovimentoParcelas " & LRec.Insert(False))

                    ' Any written installment, cash ones included, lets later cash rows qualify.
                    LAchouTitulo = True
                Next
            End If
            LTableCondicao.MoveNext()
        End While
    End Sub

    ''' <summary>
    ''' Adds byPrazo days to byData. When glManterDiaParcelamento is 1 and the step is 29 to 31
    ''' days, the result is instead the first installment's day in the month after byData, or that
    ''' month's last day if the day does not exist there. For example, first day 31 gives the last
    ''' day of February, then 31 March, because the day comes from byPrimeiroDia and not from
    ''' byData.
    ''' </summary>
    Public Function CalculaDataVcto(ByVal byData As Date, ByVal byPrazo As Integer, ByVal byPrimeiroDia As Date) As Date
        Dim LData As Date = DateAdd(DateInterval.Day, byPrazo, byData)
        'mantém o dia da 1a. parcela
        If glManterDiaParcelamento = 1 Then
            Dim LTexto As String
            If byPrazo >= 29 And byPrazo <= 31 Then
                Dim LDiaPrimeiraParcela As Byte = byPrimeiroDia.Day
                Dim LMes As Byte = byData.Month
                Dim LAno As Integer = byData.Year
                LMes = LMes + 1
                ' December rolls into January of the next year.
                If LMes > 12 Then
                    LMes = 1
                    LAno = LAno + 1
                End If

                ' Parsed day-first under the current culture; an impossible day such as 31 in
                ' April fails IsDate and falls back to the month's last day.
                LTexto = LDiaPrimeiraParcela & "/" & LMes & "/" & LAno
                If IsDate(LTexto) Then '(chamado 3851)
                    LData = LTexto
                Else
                    LData = glCommander.DiasdoMes(LMes, LAno) & "/" & LMes & "/" & LAno
                End If
            End If
        End If
        Return LData
    End Function

    'Funcao BuscarSaldo, usado no fechamento de caixa e inconsistencias de caixa para que seja exibido o
    'saldo retroativo ganho via pdv
    Public Function BuscarSaldo(ByVal byForcli As Long, Optional ByVal byControleMovimentoNaoConsiderar As String = "") As Decimal
        ' Adds two sums for the customer. Offline, it returns 0 without querying.
        Dim LRecordset As New CentralCompumate.Net.Recordset
        Dim LCommand As String
        Dim LSaldoTitulo As Decimal = 0

        'Se estiver off line, retorna saldo zero.
        If Not VerificaConexaoONLINE() Then
            Return 0
        End If

        ' Each parcel's Valor is multiplied by its TipoContas.tipoacao, so the account type's sign
        ' decides whether the parcel adds to or subtracts from the total. Only titles with RecPag
        ' = 0 count.
        LCommand = " SELECT SUM([Valor]*[tipocontas].[tipoacao]) AS Saldo "
        LCommand = LCommand & " FROM CRP0001..Titulo AS Titulo "
        LCommand = LCommand & " INNER JOIN CRP0001..TituloParcelas AS TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo"
        LCommand = LCommand & " INNER JOIN CRP0001..TipoContas AS TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
        LCommand = LCommand & " WHERE Titulo.Forcli = " & byForcli & " AND Titulo.RecPag = 0"

        MyExtensions.OpenService(LRecordset, LCommand, "Titulo", "CRP0001", False, True, 0)
        ' SUM yields NULL when no rows match, so the result goes through ValNull before it is
        ' added.
        LSaldoTitulo = glCommander.ValNull(LRecordset.Fields("Saldo"), "**")
        glCommander.GravarLog("Primeiro comando do BuscarSaldo:  " & LCommand & " - Resultado: " & LSaldoTitulo & " - " & Now, True, "", "")

        ' Second part: form-2 payments on sales that have no Titulo linked through
        ' ControleNotaGuid yet, so a sale already turned into a title is not counted twice.
        ' ECFStatus 1, 4, 11 and 14 are left out.
        LCommand = "SELECT SUM(MovimentoCondicaoPgto.Valor) AS Saldo"
        LCommand = LCommand & " FROM Movimento"
        LCommand = LCommand & " INNER JOIN MovimentoCondicaoPgto ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
        LCommand = LCommand & " INNER JOIN GERAL..CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo "
        LCommand = LCommand & " LEFT JOIN CRP0001..Titulo AS Titulo ON Movimento.Controle = Titulo.ControleNotaGuid"
        LCommand = LCommand & " WHERE Movimento.Forcli = " & byForcli
        LCommand = LCommand & " AND CondicoesPgto.IndiceFormaPgto = 2"
        LCommand = LCommand & " AND Titulo.Controle IS NULL"
        LCommand = LCommand & " AND Movimento.ECFStatus <> 1 AND Movimento.ECFStatus <> 4 AND Movimento.ECFStatus <> 11 AND Movimento.ECFStatus <> 14"
        ' Lets a caller leave out one sale; quotes are doubled to keep the SQL literal intact.
        If byControleMovimentoNaoConsiderar <> "" Then
            LCommand = LCommand & " AND Movimento.Controle <> '" & Replace(byControleMovimentoNaoConsiderar, "'", "''") & "'"
        End If
        MyExtensions.OpenService(LRecordset, LCommand, "Movimento", "CUPOMSMART", False, True, 0)
        LSaldoTitulo = LSaldoTitulo + glCommander.ValNull(LRecordset.Fields("Saldo"), "**")
        glCommander.GravarLog("Segundo comando do BuscarSaldo:  " & LCommand & " - Resultado: " & LSaldoTitulo & " - " & Now, True, "", "")

        Return LSaldoTitulo
    End Function

    ''' <summary>
    ''' Stores byTexto under byChave in ConfigRelatorio, inserting when the key is absent and
    ''' updating Dado otherwise. The key is cut to 50 characters before both the lookup and the
    ''' write.
    ''' </summary>
    Public Sub GravaEntradaPadraoService(ByVal byChave As String, ByVal byTexto As String)
        Dim LRecordSet As CentralCompumate.Net.Recordset
        Dim LRetornoRunId As Boolean
        Dim LGuid As Guid = Guid.NewGuid

        LRecordSet = New CentralCompumate.Net.Recordset

        byChave = Left(byChave, 50)

        MyExtensions.OpenService(LRecordSet, "Select * from ConfigRelatorio Where Chave = '" & Replace(byChave, "'", "''") & "'", "ConfigRelatorio", "GERAL", False, True, 0)

        If LRecordSet.EOF Then
            LRecordSet.Clear()
            LRecordSet.Add("Chave", byChave, CentralCompumate.Net.Recordset.TP.Texto)
            LRecordSet.Add("Dado", byTexto, CentralCompumate.Net.Recordset.TP.Texto)
            ' Retries until the service reports success or the user cancels, which leaves the
            ' entry unwritten. The same LGuid goes with every attempt.
            Do
                LRetornoRunId = Service.ExecuteService("Insert into ConfigRelatorio " & LRecordSet.Insert(False), "GERAL", LGuid, False, True)
            Loop Until LRetornoRunId = True OrElse MsgBox("Falha ao gravar. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel
        Else
            LRecordSet.Clear()
            LRecordSet.Add("Dado", byTexto, CentralCompumate.Net.Recordset.TP.Texto)
            ' Same retry rule as the insert branch, reusing LGuid for every attempt.
            Do
                LRetornoRunId = Service.ExecuteService("update ConfigRelatorio " & LRecordSet.Update(False) & " where Chave = '" & Replace(byChave, "'", "''") & "'", "GERAL", LGuid, False, True)
            Loop Until LRetornoRunId = True OrElse MsgBox("Falha ao gravar. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel
        End If
    End Sub

    ''' <summary>
    ''' Returns the Dado stored under byChave, or an empty string when there is no entry. The key is
    ''' used as given, while GravaEntradaPadraoService cuts it to 50 characters, so keys must stay
    ''' within 50 characters to be found.
    ''' </summary>
    Public Function BuscaEntradaPadraoService(ByVal byChave As String) As String
        Dim LRecordSet As CentralCompumate.Net.Recordset

        LRecordSet = New CentralCompumate.Net.Recordset

        MyExtensions.OpenService(LRecordSet, "Select * from ConfigRelatorio Where Chave = '" & Replace(byChave, "'", "''") & "'", "ConfigRelatorio", "GERAL", False, True, 0)

        If LRecordSet.EOF Then
            Return ""
        Else
            Return LRecordSet.Fields("Dado")
        End If
    End Function

End Module
