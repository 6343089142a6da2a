' Builds fixed-width text receipts for a tab and sends each one as a single block to
' glFiscal.ecf_ImprimirTexto. MontaImpressaoItensConsumidos reads the grd rows and formats each
' one with MontaItemLinha. MontaItemLinha relies on QuebraLinha to hard-wrap long names and on
' Justifica_Texto to justify text and right-align a value, while Centraliza_Texto centres the
' headers. The line width fTAM is shared by all of them. MontaImpressaoSaldoComanda queries tab
' balances through OpenService, and the remaining methods toggle a tab's blocked flag or start or
' refresh an external sales terminal process.
Imports CentralDranolix.Net
Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a header, one block for each row whose quantity to pay is above zero, a right-aligned
    ''' total taken from pbTotalAPagar, and the justified lblComandas text. It prints only when at
    ''' least one row contributed.
    ''' </summary>
    Public Sub MontaImpressaoItensConsumidos()
        Dim LarguraRec As Double = 0
        Dim ImpComTraco As Boolean
        Dim lTextoFinal As String
        lTextoFinal = Centraliza_Texto("RESUMO DOS ITENS CONSUMIDOS", fTAM) & vbCrLf
        lTextoFinal = lTextoFinal & StrDup(fTAM, "-") & vbCrLf
        lTextoFinal = lTextoFinal & Centraliza_Texto("SEM VALOR FISCAL", fTAM) & vbCrLf
        lTextoFinal = lTextoFinal & StrDup(fTAM, "-") & vbCrLf
        For i As Integer = 0 To grd.RowCount - 1
            If Len(CDbl(grd.Rows(i).Cells("QuantidadeAPagar").Value).ToString) > LarguraRec Then
                LarguraRec = Len(CDbl(grd.Rows(i).Cells("QuantidadeAPagar").Value).ToString)
            End If
        Next
        ' Widest quantity as MontaItemLinha writes it, plus 3 for the " x " separator. Quantities 2
        ' and 10.5 give "10.5", 4 characters, so the column is 7.
        LarguraRec += 3
        For i As Integer = 0 To grd.RowCount - 1
            ' Rows with zero or negative quantity are skipped, and ImpComTraco records whether any
            ' row was written.
            If grd.Rows(i).Cells("QuantidadeAPagar").Value > 0 Then
                ' Passes empty additions and observations and a fixed width of 48, and supplies
                ' the row's ValorTotal as the value shown at the right of the item line.
                lTextoFinal = lTextoFinal & MontaItemLinha(grd.Rows(i).Cells("QuantidadeAPagar").Value, grd.Rows(i).Cells("ProdutoNome").Value, LarguraRec, "", "", grd.RowCount, 48, grd.Rows(i).Cells("ValorTotal").Value)
                ' MontaItemLinha already ends with a line break, so this second one leaves a blank
                ' line between items when there are several rows.
                If grd.RowCount > 1 Then
                    lTextoFinal = lTextoFinal & vbCrLf
                End If
                ImpComTraco = True
            End If
        Next
        ' Drops one trailing line break, so with several rows the blank line after the last item
        ' does not come before the separator.
        If grd.RowCount > 0 Then
            If Microsoft.VisualBasic.Right(lTextoFinal, 2) = vbCrLf Then
                lTextoFinal = Microsoft.VisualBasic.Left(lTextoFinal, Len(lTextoFinal) - 2)
            End If
        End If
        lTextoFinal = lTextoFinal & StrDup(fTAM, "-") & vbCrLf
        ' The 10 is the length of "TOTAL: R$ ", so the amount ends at column fTAM. For example,
        ' with fTAM 48 and an 8-character amount such as 1,234.50, this gives 48 - 18 = 30 leading
        ' spaces.
        lTextoFinal = lTextoFinal & StrDup(fTAM - (10 + Len(Format(pbTotalAPagar, "###,##0.00"))), " ") & "TOTAL: R$ " & Format(pbTotalAPagar, "###,##0.00") & vbCrLf
        lTextoFinal = lTextoFinal & StrDup(fTAM, "-") & vbCrLf
        lTextoFinal = lTextoFinal & Justifica_Texto(lblComandas.Text, fTAM, 0, 0, 0)
        If ImpComTraco = True Then
            If glFiscal.ecf_ImprimirTexto("", "", 0, True, False, "", "", False, lTextoFinal, True) = True Then

            End If
        Else
            MsgBox("Nenhum item para imprimir!", MsgBoxStyle.Information, "Mensagem")
        End If
    End Sub

    ''' <summary>
    ''' With byComandaVazia set, prints one banner headed by the whole list without querying.
    ''' Otherwise it queries each listed tab and prints a banner for every tab whose balance is not
    ''' positive.
    ''' </summary>
    Public Sub MontaImpressaoSaldoComanda(byComandasSeparadoPorVirgula As String, byComandaVazia As Boolean)
        Dim Texto As String = ""
        Dim Rec As Recordset = New Recordset

        If byComandaVazia Then
            Texto = Texto & Centraliza_Texto("COMANDA: " & byComandasSeparadoPorVirgula, 48) & vbCrLf
            Texto = Texto & StrDup(fTAM, "-") & vbCrLf
            ' Fixed banner lines are added left-aligned and are not centred.
            Texto = Texto & "#     # ###### ###### # ######" & vbCrLf
            Texto = Texto & " #   #  #    #     #  # #    #" & vbCrLf
            Texto = Texto & " #   #  ######   ##   # ######" & vbCrLf
            Texto = Texto & "  # #   #    #  #     # #    #" & vbCrLf
            Texto = Texto & "   #    #    # ###### # #    #"
            glFiscal.ecf_ImprimirTexto("", "", 0, True, False, "", "", False, Texto, True)
        Else

            Texto = "DECLARE @Comandas varchar(4000); "
            ' Spaces are removed so each list entry matches a tab code exactly, and single quotes
            ' are doubled so the SQL literal stays closed. For example, "12, 15" becomes '12,15'.
            Texto = Texto & "SET @Comandas = '" & byComandasSeparadoPorVirgula.Replace(" ", "").Replace("'", "''") & "'; "
            ' For each item row, the value is the unpaid quantity times the sum of the unit price
            ' and the observation surcharges (ValorSomSub times Qtde). For example, quantity 3,
            ' paid 1, price 10 and one surcharge of 2 gives 2*2 + 2*10 = 24. The right join keeps
            ' every listed tab, so tabs without rows still appear with Total 0 through Isnull.
            Texto = Texto & "select JoinAUX.Comanda, Isnull(sum(Valor), 0) as Total
            from (
	            select Comanda.Comanda, ((ISNULL(SUM(Isnull(ComandaItemObservacao.ValorSomSub, 0) * Isnull(ComandaItemObservacao.Qtde, 0)),0) * (Quantidade - QuantidadePaga)) + ((quantidade - QuantidadePaga) * valorunitario)) as Valor
	            From Comanda
	            left Join ComandaItemObservacao on ComandaItemObservacao.ControleComanda = Comanda.Controle
	            where comanda.comanda in (select items as Comanda from GERAL..Split(@Comandas, ','))
	            Group by Comanda.Comanda, Comanda.Quantidade, Comanda.QuantidadePaga, Comanda.ValorUnitario	
            ) T
            right join (select items as Comanda from geral..split(@Comandas, ',') ) as JoinAUX on JoinAUX.Comanda = t.comanda
            Group By JoinAUX.Comanda
            Order By JoinAUX.Comanda
        "


            OpenService(Rec, Texto, "Comanda", "GERAL", False, True, 0)

            Do While Not Rec.EOF
                Texto = ""
                ' Positive balances print nothing. A zero balance, which includes tabs with no
                ' items, or a negative one produces its own print job with a centred banner.
                If Rec.Fields("Total") > 0 Then
                Else
                    Texto = Texto & Centraliza_Texto("COMANDA: " & Rec.Fields("Comanda"), 48) & vbCrLf
                    Texto = Texto & StrDup(fTAM, "-") & vbCrLf
                    Texto = Texto & Centraliza_Texto("##### ##### ##### #####", 48) & vbCrLf
                    Texto = Texto & Centraliza_Texto("#   # #   # #     #   #", 48) & vbCrLf
                    Texto = Texto & Centraliza_Texto("##### ##### # ### #   #", 48) & vbCrLf
                    Texto = Texto & Centraliza_Texto("#     #   # #   # #   #", 48) & vbCrLf
                    Texto = Texto & Centraliza_Texto("#     #   # ##### #####", 48)
                    glFiscal.ecf_ImprimirTexto("", "", 0, True, False, "", "", False, Texto, True)
                End If
                Rec.MoveNext()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Returns one item block: the quantity padded to byQtdeDigitos, then the name, then the value
    ''' at the right edge. Long lines are wrapped through QuebraLinha, and optional additions and
    ''' observation lines follow.
    ''' </summary>
    Public Function MontaItemLinha(ByVal byQtde As Double, ByVal byItem As String, byQtdeDigitos As Integer, ByVal byAdicionais As String, ByVal byObs As String, Optional ByVal byRecords As Integer = 1, Optional ByVal byQtdeCaracteresPorLinha As Integer = 48, Optional ByVal byValorUnitario As Double = 0) As String
        Dim textoFinal As String = ""
        Dim Quantidade As String = ""
        Dim TextoObs As String = ""
        Dim TextoAdicionais As String = ""
        Dim lQtdeEspacos As Integer = 0
        ' byQtdeDigitos already includes the 3 characters of " x ". For example, width 7 and
        ' quantity 2 give 7 - 3 - 1 = 3 spaces, so "2    x " is 7 characters wide.
        lQtdeEspacos = (byQtdeDigitos - 3) - Len(byQtde.ToString)

        ' A quantity wider than the column gets no padding and pushes the name to the right.
        If lQtdeEspacos < 0 Then
            lQtdeEspacos = 0
        End If

        Quantidade = byQtde & StrDup(lQtdeEspacos, " ") & " x "
        Dim vUnitario As String = Format(byValorUnitario, "#,##0.00")

        ' For example, a 7-character prefix, a 20-character name and " R$ 12.50" (9 characters)
        ' give 36 + 7 = 43, which is not above 48, so the item stays on one line.
        If Len(Quantidade & byItem & " R$ " & vUnitario) + byQtdeDigitos > 48 Then
            ' The name is wrapped into the width left after the value suffix, for example 48 - 9 =
            ' 39 columns. Continuation lines are indented by the prefix length, and the value is
            ' appended to the last piece, which QuebraLinha pads to that width.
            textoFinal = textoFinal & QuebraLinha(Quantidade & byItem, byQtdeCaracteresPorLinha - Len(" R$ " & vUnitario), Len(Quantidade))
            textoFinal = textoFinal & " R$ " & vUnitario & vbCrLf

        Else
            ' Justifica_Texto indents by byQtdeDigitos and pads so the value ends at column fTAM.
            ' Trim removes that indent because Quantidade already fills the same width, so the
            ' whole line stays fTAM wide.
            textoFinal = textoFinal & Quantidade & Trim(Justifica_Texto(byItem, byQtdeCaracteresPorLinha - 0, 0, 0, byQtdeDigitos, " R$ " & vUnitario)) & vbCrLf
        End If

        If byAdicionais <> "" Then
            ' Justifica_Texto trims its input, so the leading spaces added here are removed. The
            ' indentation comes from the byQtdeDigitos argument instead.
            TextoAdicionais = Justifica_Texto(StrDup(byQtdeDigitos, " ") & "(" & Replace(byAdicionais, vbCrLf, "") & ")", byQtdeCaracteresPorLinha, 0, 0, byQtdeDigitos)
            textoFinal = textoFinal & TextoAdicionais & vbCrLf
        End If
        If byObs <> "" Then
            ' With several records, the observation is indented under the name. With one record,
            ' it is set apart by a blank line and printed flush left.
            If byRecords > 1 Then
                TextoObs = Justifica_Texto("OBS.: " & Replace(byObs, vbCrLf, ""), byQtdeCaracteresPorLinha, 0, 0, byQtdeDigitos)
                textoFinal = textoFinal & TextoObs & vbCrLf
            Else
                TextoObs = Justifica_Texto("OBS.: " & Replace(byObs, vbCrLf, ""), byQtdeCaracteresPorLinha, 0, 0, 0)
                textoFinal = textoFinal & vbCrLf & Trim(TextoObs) & vbCrLf
            End If
        End If
        Return textoFinal
    End Function

    ''' <summary>
    ''' Cuts the text every byNumeroColunas characters without regard to word boundaries, and pads
    ''' each full line with fTAM - byNumeroColunas spaces. Continuation pieces are trimmed and then
    ''' prefixed with the indent, so the loop only shortens the text while byNumeroColunas is larger
    ''' than the indent.
    ''' </summary>
    Public Function QuebraLinha(ByVal byParagrafo As String, ByVal byNumeroColunas As Integer, ByVal byQtdeEspacosSegundaLinhaEmDiante As Integer) As String
        Dim Fim As Boolean = False
        Dim Texto As String = ""
        Dim Contador As Integer = 0
        Do While Fim = False
            If Contador > 0 And byQtdeEspacosSegundaLinhaEmDiante > 0 Then
                byParagrafo = StrDup(byQtdeEspacosSegundaLinhaEmDiante, " ") & byParagrafo
            End If
            If Len(byParagrafo) > byNumeroColunas Then
                Texto = Texto & Mid(byParagrafo, 1, byNumeroColunas) & StrDup(fTAM - byNumeroColunas, " ") & vbCrLf
                byParagrafo = Trim(Mid(byParagrafo, byNumeroColunas + 1))
            Else
                Fim = True
                ' The last piece is padded to exactly byNumeroColunas and has no line break, so
                ' the caller can append to it.
                Texto = Texto & byParagrafo & StrDup(byNumeroColunas - Len(byParagrafo), " ")
            End If
            Contador = Contador + 1
        Loop
        Return Texto
    End Function

    ''' <summary>
    ''' Greedy word wrap to byNumeroColunas minus the indent. Full lines are justified by inserting
    ''' spaces, and every line gets the indent. An optional value string is right-aligned so it ends
    ''' at column fTAM on the first line.
    ''' </summary>
    Public Function Justifica_Texto(ByVal byParagrafo As String, ByVal byNumeroColunas As Integer, ByVal byEspacoPrimeiraLinha As Integer, ByVal byQtdePalavrasNaoJustifica As Integer, ByVal byQtdeEspacosComecoLinhas As Integer, Optional ByVal byValorUnitario As String = "") As String
        Dim xStr() As String
        Dim PosInicio As Integer
        Dim XTemp As String
        Dim XTemp2 As String
        Dim Conta As Integer
        Dim PosPalavra, PosEspaco, PosFim As Integer
        Dim Linhas() As String
        Dim ContLinhas As Integer

        XTemp = ""
        XTemp2 = ""
        ReDim Linhas(0)

        'MONTA LINHA DE ESPAÇOS PARA QUEBRE DE ESPAÇOS ANTES DO TEXTO
        If byEspacoPrimeiraLinha > 0 Then
            ' Builds a placeholder word of byEspacoPrimeiraLinha characters, such as "@##" for 3.
            ' It is glued to the first word so the width count reserves that space, and it is
            ' overwritten with spaces at the end.
            XTemp = "@"
            For Conta = 2 To byEspacoPrimeiraLinha
                XTemp = XTemp & "#"
            Next Conta
        End If

        byParagrafo = Trim(byParagrafo)
        xStr = Split(byParagrafo, " ")

        On Error Resume Next
        xStr(0) = XTemp & xStr(0)
        On Error GoTo 0

        XTemp = ""
        ContLinhas = 0

        For Conta = 0 To UBound(xStr)
            ' The strict comparison leaves room for the joining space. For example, with 41 free
            ' columns, a 35-character line takes a 5-character word and becomes 41 characters.
            ' Each word has to be shorter than the free width for the loop to advance.
            If Len(xStr(Conta)) + Len(XTemp) < byNumeroColunas - byQtdeEspacosComecoLinhas Then
                XTemp = Trim(XTemp & " " & xStr(Conta))
                ' The first byQtdePalavrasNaoJustifica words are also collected in XTemp2, and its
                ' length is where space insertion starts.
                If Conta < byQtdePalavrasNaoJustifica Then
                    XTemp2 = Trim(XTemp2 & " " & xStr(Conta))
                End If
            Else
                ' Stepping the counter back makes Next revisit the word that did not fit, so it
                ' starts the next line.
                Conta = Conta - 1
                PosFim = Len(XTemp)
                If Len(XTemp2) > 0 Then
                    PosInicio = Len(XTemp2)
                Else
                    PosInicio = 1
                End If
                PosPalavra = PosInicio

                ' Adds one space for each missing column, placed after successive spaces from left
                ' to right and wrapping back to PosInicio at the end of the line. For example, "ab
                ' cd" at width 7 becomes "ab   cd". A line without spaces stays short.
                For PosEspaco = 1 To byNumeroColunas - byQtdeEspacosComecoLinhas - PosFim
                    If (InStr(PosPalavra, XTemp, " ", CompareMethod.Text) <> 0) Then
                        PosPalavra = InStr(PosPalavra, XTemp, " ", CompareMethod.Text)
                    Else
                        PosPalavra = PosInicio
                        PosPalavra = InStr(PosPalavra, XTemp, " ", CompareMethod.Text)
                        If PosPalavra = 0 Then Exit For
                    End If
                    If Conta >= byQtdePalavrasNaoJustifica Then
                        ' Left to PosPalavra plus Mid from PosPalavra repeats the space at that
                        ' position, and adding 2 steps past both copies.
                        XTemp = Microsoft.VisualBasic.Left(XTemp, PosPalavra) & Mid(XTemp, PosPalavra, Len(XTemp))
                        PosPalavra = PosPalavra + 2
                    End If
                Next PosEspaco

                ReDim Preserve Linhas(UBound(Linhas) + 1)
                ' With a value string, only the first full line is stored, and its padding makes
                ' the value end at column fTAM.
                If byValorUnitario <> "" Then
                    If ContLinhas = 0 Then
                        Linhas(ContLinhas) = StrDup(byQtdeEspacosComecoLinhas, " ") & XTemp & StrDup(fTAM - byNumeroColunas - Len(byValorUnitario), " ") & byValorUnitario & vbCrLf
                    End If
                Else
                    Linhas(ContLinhas) = StrDup(byQtdeEspacosComecoLinhas, " ") & XTemp & vbCrLf
                End If
                ContLinhas = ContLinhas + 1
                XTemp = ""
            End If
        Next Conta

        ' The last partial line is never justified. It carries the value only when no full line
        ' was produced before it.
        If ContLinhas = 0 Then
            If byValorUnitario <> "" Then
                Linhas(ContLinhas) = StrDup(byQtdeEspacosComecoLinhas, " ") & XTemp & StrDup(fTAM - byQtdeEspacosComecoLinhas - Len(XTemp) - Len(byValorUnitario), " ") & byValorUnitario
            Else
                Linhas(ContLinhas) = StrDup(byQtdeEspacosComecoLinhas, " ") & XTemp
            End If
        Else
            Linhas(ContLinhas) = StrDup(byQtdeEspacosComecoLinhas, " ") & XTemp
        End If


        XTemp = ""
        For Conta = 0 To UBound(Linhas)
            If Conta = 0 Then
                ' Overwrites the first byEspacoPrimeiraLinha characters of the first line with
                ' spaces.
                XTemp = Space(byEspacoPrimeiraLinha) & Microsoft.VisualBasic.Right(Linhas(Conta), Len(Linhas(Conta)) - byEspacoPrimeiraLinha)
            Else
                XTemp = XTemp & Linhas(Conta)
            End If
        Next Conta

        Justifica_Texto = XTemp
    End Function

    ''' <summary>
    ''' Blank text returns an empty string, or TamLinha spaces when CFixo_se_vazio is set. Otherwise
    ''' both sides are padded by half of the free width, rounded down, and the result is passed to
    ''' glCommander.CFixo with the target width. For example, a 16-character text at width 48 gets
    ''' 16 spaces on each side.
    ''' </summary>
    Public Function Centraliza_Texto(ByVal Texto As String, ByVal TamLinha As Integer, Optional ByVal CFixo_se_vazio As Boolean = False) As String
        Dim xTam As Integer
        Dim xCentro As Integer
        Dim zDestino As String

        'CENTRALIZA O TEXTO, RECEBE TEXTO E TAMANHO DO RECIBO

        If Len(Trim(Texto)) = 0 Then
            Centraliza_Texto = ""
            If CFixo_se_vazio = True Then
                Centraliza_Texto = Space(TamLinha)
            End If
            Exit Function
        End If

        xTam = TamLinha - Len(Trim(Texto))
        xCentro = Int(xTam / 2)

        If xCentro > 0 Then
            zDestino = New String(" ", xCentro) & Trim(Texto) & New String(" ", xCentro)
        Else
            zDestino = Trim(Texto)
        End If

        'apos fazer a centralização do espaço, adiciona as marcações com o caracter fixo
        Centraliza_Texto = glCommander.CFixo(zDestino, TamLinha, "T")
    End Function

    ''' <summary>
    ''' If the named process is running, brings its first instance to the front, waits 100 ms, and
    ''' sends F5, waiting for it to be processed. Otherwise it launches the application through
    ''' rundll32 and dfshim, minimised.
    ''' </summary>
    Public Sub AbrirTouchTerminalVenda()
        On Error GoTo IGNORA

        If VerificaAplicativoAberto("TOUCHTERMINALVENDA") = True Then
            AppActivate(Process.GetProcessesByName("TOUCHTERMINALVENDA")(0).Id)
            System.Threading.Thread.Sleep(100)
            My.Computer.Keyboard.SendKeys("{F5}", True)
        Else
            Shell(PDV.SystemDir() & "\rundll32.exe dfshim.dll,ShOpenVerbApplication https://touchterminal.example/TouchTerminalVenda.application", AppWinStyle.MinimizedFocus, False)
        End If

        On Error GoTo IGNORA

        ' Leaving here keeps the error message from showing when no error occurred.
        Exit Sub
IGNORA:
        MsgBox("Erro: " & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Erro")
    End Sub

    ''' <summary>
    ''' Matches running processes by name, and any instance counts.
    ''' </summary>
    Public Function VerificaAplicativoAberto(ByVal byAppName) As Boolean
        If Process.GetProcessesByName(byAppName).Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the current Bloqueada flag for the numeric code in txtCodigo, asks for confirmation
    ''' with No as the default, writes the opposite value, and changes lblBloqueada only when
    ''' ExecuteService returns True.
    ''' </summary>
    Private Sub BloquearComanda()
        Dim Rec As New Recordset

        If Not IsNumeric(txtCodigo.Text) Then Exit Sub

        OpenService(Rec, "SELECT Bloqueada FROM ComandaCadastro WHERE Codigo = " & txtCodigo.Text, "ComandaCadastro", "GERAL", False, True, 0)
        ' A code with no matching row does nothing.
        If Not Rec.EOF Then
            ' Only 0 counts as unblocked, so any other value offers to unblock.
            If Rec.Fields("Bloqueada") = 0 Then
                If MsgBox("Confirma bloqueio da comanda " & txtCodigo.Text & "?", vbDefaultButton2 + vbQuestion + vbYesNo, "ATENÇÃO") = vbYes Then
                    Dim myGuid As Guid = Guid.NewGuid

                    If ExecuteService("UPDATE ComandaCadastro SET Bloqueada = 1 WHERE Codigo = " & txtCodigo.Text, "GERAL", myGuid, False, True) Then
                        lblBloqueada.Visible = True
                    End If
                End If
            Else
                If MsgBox("Confirma desbloqueio da comanda " & txtCodigo.Text & "?", vbDefaultButton2 + vbQuestion + vbYesNo, "ATENÇÃO") = vbYes Then
                    Dim myGuid As Guid = Guid.NewGuid

                    If ExecuteService("UPDATE ComandaCadastro SET Bloqueada = 0 WHERE Codigo = " & txtCodigo.Text, "GERAL", myGuid, False, True) Then
                        lblBloqueada.Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the tab loaded by AtualizaTemp (self-checkout sale screen): its items as the grid
    ''' shows them, through MontaImpressaoItensConsumidos.
    ''' </summary>
    Public Sub ImprimirComanda()
        ' Runs AtualizaGrid before the print reads grd.
        AtualizaGrid()
        MontaImpressaoItensConsumidos()
    End Sub

End Class
