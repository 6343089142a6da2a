''' <summary>
''' Checks this terminal's NFC-e numbering and saves the result as entries in the local SQLite base.
''' VericacaoDeNumeracao runs four queries on dbCupomLite: notes with errors, gaps in the numbering,
''' contingency notes and notes pending transmission. Each query fills a comma-separated list of
''' note numbers and returns a count. The three status queries also move fDataPrimeroProblema back
''' to the date of their first listed note when that date is earlier. The counts then become
''' per-category and summary messages, which are written with the check time and that date under
''' keys ending in the terminal code.
''' </summary>
Module VerificarNumeracao
    Public Sub VericacaoDeNumeracao()
        Dim lsMensagem, lsNotasComErro, lsNotasVagas, lsNotasContingencia, lsNotasPendentes As String
        Dim llNotasComErro, llNotasVagas, llNotasContingencia, llNotasPendentes As Long
        Dim llTotalNotasComErro, llTotalNotasVagas, llTotalNotasContingencia, llTotalNotasPendentes As Long
        Dim lsMensagemNotasComErro, lsMensagemNotasVagas, lsMensagemNotasContingencia, lsMensagemNotasPendentes As String

        'Nota(s) com erro
        lsNotasComErro = ""
        lsNotasVagas = ""
        lsNotasContingencia = ""
        lsNotasPendentes = ""

        llTotalNotasComErro = 0
        llTotalNotasVagas = 0
        llTotalNotasContingencia = 0
        llTotalNotasPendentes = 0

        lsMensagemNotasComErro = ""
        lsMensagemNotasVagas = ""
        lsMensagemNotasContingencia = ""
        lsMensagemNotasPendentes = ""

        ' This must be cleared before the checks run. Each check only replaces it with an earlier
        ' date, so a value left from a previous run would persist.
        fDataPrimeroProblema = ""

        ' A note can count in more than one category. For example, a note in Status 8 dated before
        ' yesterday is listed both as an error and as pending.
        llNotasComErro = NotasComErros(lsNotasComErro, PDV.glCodigoTerminal)
        llNotasVagas = NotasVagas(lsNotasVagas, PDV.glCodigoTerminal)
        llNotasContingencia = NotasContingencia(lsNotasContingencia, PDV.glCodigoTerminal)
        llNotasPendentes = NotasPendentes(lsNotasPendentes, PDV.glCodigoTerminal)

        If llNotasComErro > 0 Then
            If lsMensagemNotasComErro <> "" Then lsMensagemNotasComErro &= vbNewLine
            lsMensagemNotasComErro &= "Filial: " & PDV.glTblPDVTerminal("Filial") & " - Série: " & PDV.glTblPDVTerminal("NFCeSerie") & " - " & llNotasComErro & " nota(s) com erro (" & lsNotasComErro & ")"
            llTotalNotasComErro += llNotasComErro
        End If

        If llNotasVagas > 0 Then
            If lsMensagemNotasVagas <> "" Then lsMensagemNotasVagas &= vbNewLine
            ' For the gap example in NotasVagas, with Filial 1 and Série 2, this reads "Filial: 1
            ' - Série: 2 - 2 número(s) vago(s) (7, 8)".
            lsMensagemNotasVagas &= "Filial: " & PDV.glTblPDVTerminal("Filial") & " - Série: " & PDV.glTblPDVTerminal("NFCeSerie") & " - " & llNotasVagas & " número(s) vago(s) (" & lsNotasVagas & ")"
            llTotalNotasVagas += llNotasVagas
        End If

        If llNotasPendentes > 0 Then
            If lsMensagemNotasPendentes <> "" Then lsMensagemNotasPendentes &= vbNewLine
            lsMensagemNotasPendentes &= "Filial: " & PDV.glTblPDVTerminal("Filial") & " - Série: " & PDV.glTblPDVTerminal("NFCeSerie") & " - " & llNotasPendentes & " nota(s) pendente(s) (" & lsNotasPendentes & ")"
            llTotalNotasPendentes += llNotasPendentes
        End If

        If llNotasContingencia > 0 Then
            If lsMensagemNotasContingencia <> "" Then lsMensagemNotasContingencia &= vbNewLine
            lsMensagemNotasContingencia &= "Filial: " & PDV.glTblPDVTerminal("Filial") & " - Série: " & PDV.glTblPDVTerminal("NFCeSerie") & " - " & llNotasContingencia & " nota(s) em contingência(s) (" & lsNotasContingencia & ")"
            llTotalNotasContingencia += llNotasContingencia
        End If

        'Montar mensagem com o resultado para o cliente
        lsMensagem = ""


        ' The summary keeps a fixed order (errors, gaps, pending, contingency), with one line per
        ' non-zero total. When every total is zero it stays empty, and that empty text is still
        ' written below, replacing the previous result.
        If llTotalNotasComErro > 0 Then
            If lsMensagem <> "" Then lsMensagem &= vbNewLine
            lsMensagem &= llTotalNotasComErro & " nota(s) com erro."
        End If

        If llTotalNotasVagas > 0 Then
            If lsMensagem <> "" Then lsMensagem &= vbNewLine
            lsMensagem &= llTotalNotasVagas & " número(s) vago(s)."
        End If

        If llTotalNotasPendentes > 0 Then
            If lsMensagem <> "" Then lsMensagem &= vbNewLine
            lsMensagem &= llTotalNotasPendentes & " nota(s) pendente(s) de transmissão."
        End If

        If llTotalNotasContingencia > 0 Then
            If lsMensagem <> "" Then lsMensagem &= vbNewLine
            lsMensagem &= llTotalNotasContingencia & " nota(s) em contingência."
        End If

        'Gravando no banco de dados os valores da verificação
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoTotal65" & "CaldaRio" & PDV.glCodigoTerminal, lsMensagem, SQLiteFunctions.dbLocalLite, 0)
        ' Each key joins a fixed prefix, "CaldaRio" and the terminal code, so every run rewrites
        ' the same seven entries for this terminal.
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoErros65" & "CaldaRio" & PDV.glCodigoTerminal, lsMensagemNotasComErro, SQLiteFunctions.dbLocalLite, 0)
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoVagos65" & "CaldaRio" & PDV.glCodigoTerminal, lsMensagemNotasVagas, SQLiteFunctions.dbLocalLite, 0)
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoPendentes65" & "CaldaRio" & PDV.glCodigoTerminal, lsMensagemNotasPendentes, SQLiteFunctions.dbLocalLite, 0)
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoContingencia65" & "CaldaRio" & PDV.glCodigoTerminal, lsMensagemNotasContingencia, SQLiteFunctions.dbLocalLite, 0)
        ' The check time is text built from Today and TimeOfDay, so its format follows the
        ' machine's culture settings.
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoUltimaVerificacao65" & "CaldaRio" & PDV.glCodigoTerminal, Today & " " & TimeOfDay, SQLiteFunctions.dbLocalLite, 0)
        MyExtensions.GravaEntradaPadraoSQLite(PDV.glCommander, "NFeVerificacaoDeNumeracaoDataPrimeroProblema65" & "CaldaRio" & PDV.glCodigoTerminal, fDataPrimeroProblema, SQLiteFunctions.dbLocalLite, 0)
    End Sub
    ''' <summary>
    ''' Lists notes in Status 2, notes in Status 7 whose StatusCancelar is 2, and notes in Status 8
    ''' dated before yesterday, putting their numbers in byNotasComErro ordered by NotaNFE.
    ''' </summary>
    Private Function NotasComErros(ByRef byNotasComErro As String, ByVal byTerminal As Integer) As Integer
        Dim lsSql As String
        Dim rs As SQLiteData.RecordsetSQLite

        rs = New SQLiteData.RecordsetSQLite
        byNotasComErro = ""
        NotasComErros = 0

        lsSql = "SELECT NotaNFE, DataNFE "
        lsSql &= " FROM MovimentoNFE "
        ' The Status 8 test compares DataNFE with the day before today as year/month/day text
        ' (SQLite's 'now' is UTC), so it orders dates correctly only when DataNFE is stored in
        ' that same form.
        lsSql &= " WHERE (Status = 2 OR (Status = 7 AND StatusCancelar = 2) OR (Status = 8 AND DataNFE < strftime('%Y/%m/%d', 'now', '-1 day'))) "
        lsSql &= " AND Terminal = " & byTerminal 'DADOS DO TERMINAL
        lsSql &= " ORDER BY NotaNFE "

        rs.Open(lsSql, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        If rs.EOF = False Then

            ' Rows come ordered by number, so the date taken is that of the lowest-numbered note,
            ' not necessarily the oldest one; CDate parses both texts with the current culture.
            If fDataPrimeroProblema = "" Then
                fDataPrimeroProblema = rs("DataNFE")
            Else
                If CDate(fDataPrimeroProblema) > CDate(rs("DataNFE")) Then
                    fDataPrimeroProblema = rs("DataNFE")
                End If
            End If


            Do While rs.EOF = False
                If Trim(byNotasComErro) <> "" Then byNotasComErro &= ", "
                byNotasComErro &= rs("NotaNFE")
                rs.MoveNext()
            Loop
            NotasComErros = rs.RecordCount
        Else
            NotasComErros = 0
        End If
    End Function
    ''' <summary>
    ''' Finds gaps between the lowest and highest numbers of the terminal's notes of any model
    ''' except 55. The expected number starts at the first note, and each row raises it to that
    ''' row's number plus one. For notes 5, 6 and 9 it lists "7, 8" and returns 2; with no notes it
    ''' returns 0. It appends to byNotasVagas without clearing it and does not touch
    ''' fDataPrimeroProblema.
    ''' </summary>
    Private Function NotasVagas(ByRef byNotasVagas As String, ByVal byTerminal As Integer) As Long
        Dim llCont, llNumeroNota As Long
        Dim rs As SQLiteData.RecordsetSQLite

        llCont = 0
        rs = New SQLiteData.RecordsetSQLite

        'PRIMEIRA NOTA
        rs.Open("select NotaNFe from movimentonfe where terminal = " & byTerminal & " AND ModeloNFe <> '55' order by NotaNFe", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        If rs.EOF = False Then llNumeroNota = rs("NotaNFe")

        'SEGUNDA NOTA
        Do While rs.EOF = False
            ' A repeated number is below the expected one, so it adds no gap.
            Do While llNumeroNota < rs("NotaNFe")
                If Trim(byNotasVagas) <> "" Then byNotasVagas &= ", "
                byNotasVagas &= llNumeroNota
                llNumeroNota += 1 'próxima nota
                llCont += 1
            Loop
            llNumeroNota = CLng(rs("NotaNFe")) + 1 'próxima nota
            rs.MoveNext()
        Loop
        Return llCont
    End Function
    ''' <summary>
    ''' Lists notes issued with tpEmis 9 that are not in Status 2, 3 or 4. In SQL a null
    ''' StatusCancelar fails the NOT IN test, so such rows are not listed.
    ''' </summary>
    Private Function NotasContingencia(ByRef byNotasContingencia As String, ByVal byTerminal As Integer) As Integer
        Dim lsSql As String
        Dim rs As SQLiteData.RecordsetSQLite

        rs = New SQLiteData.RecordsetSQLite
        byNotasContingencia = ""

        lsSql = "SELECT NotaNFE, DataNFE "
        lsSql &= " FROM MovimentoNFE"
        lsSql &= " WHERE tpEmis = 9"
        lsSql &= " AND Status NOT IN (2,3,4)"
        lsSql &= " AND StatusCancelar NOT IN (3,4,6,7)" 'Para evitar notas que já foram excluídas online mas que devem continuar localmente. incluído em: 29/05/2015
        lsSql &= " AND Terminal = " & byTerminal
        lsSql &= " ORDER BY NotaNFE"

        rs.Open(lsSql, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        If rs.EOF = False Then

            If fDataPrimeroProblema = "" Then
                fDataPrimeroProblema = rs("DataNFE")
            Else
                If CDate(fDataPrimeroProblema) > CDate(rs("DataNFE")) Then
                    fDataPrimeroProblema = rs("DataNFE")
                End If
            End If


            Do While rs.EOF = False
                If Trim(byNotasContingencia) <> "" Then byNotasContingencia &= ", "
                byNotasContingencia &= rs("NotaNFE")
                rs.MoveNext()
            Loop
            Return rs.RecordCount
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Lists notes in Status 0, 1, 5 or 8, and notes in Status 7 unless StatusCancelar is 7 or 2; a
    ''' null StatusCancelar also drops the Status 7 row. The Status 7 with StatusCancelar 2 case is
    ''' the one NotasComErros lists instead.
    ''' </summary>
    Private Function NotasPendentes(ByRef byNotasPendentes As String, ByVal byTerminal As Integer) As Integer
        Dim lsSql As String
        Dim rs As SQLiteData.RecordsetSQLite

        rs = New SQLiteData.RecordsetSQLite
        byNotasPendentes = ""

        lsSql = "SELECT NotaNFE, DataNFE"
        lsSql &= " FROM MovimentoNFE"
        lsSql &= " WHERE (Status IN (0,1,5,8) OR (Status = 7 AND StatusCancelar <> 7 AND StatusCancelar <> 2))"
        lsSql &= " AND Terminal = " & byTerminal
        lsSql &= " ORDER BY NotaNFE"

        rs.Open(lsSql, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
        If rs.EOF = False Then

            If fDataPrimeroProblema = "" Then
                fDataPrimeroProblema = rs("DataNFE")
            Else
                If CDate(fDataPrimeroProblema) > CDate(rs("DataNFE")) Then
                    fDataPrimeroProblema = rs("DataNFE")
                End If
            End If

            Do While rs.EOF = False
                If Trim(byNotasPendentes) <> "" Then byNotasPendentes &= ", "
                byNotasPendentes &= rs("NotaNFe")
                rs.MoveNext()
            Loop
            Return rs.RecordCount
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Holds the earliest DataNFE found by the status checks of the current run, kept as the text
    ''' read from the base; it stays empty when those checks find nothing.
    ''' </summary>
    Private fDataPrimeroProblema As String
End Module
