' Applies and removes the agreement (Convenio) discount on a sale, and holds small user-interface
' and utility routines for the point-of-sale module. GravaDescontoConvenio first undoes any
' discount already marked on the sale's items. It then finds the customer's Convenio and prices
' the eligible items again, getting rates from RetornaPercentualDescontoConvenioProduto and
' RetornaValorProdutoConvenio. Discounted items are tagged with RefProduto "Convenio", and the
' next run finds and reverses them by that tag, so both halves must keep using the same marker.
' The other routines move focus with synthetic keystrokes, run lookup searches into text boxes,
' centre text, check the online connection and fill a branch combo box.
Imports System.Data.OleDb
Imports System.Web
Imports CentralDranolix.Net
Imports SQLiteData
Imports TextBox.Net

Imports System.IO.Ports
Imports CentralNFe.Net
Imports System.Text.RegularExpressions.Regex
Imports System.ServiceModel
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports CentralPix.Net
Imports System.Windows.Forms.LinkLabel

Partial Module PDV

    ''' <summary>
    ''' Single quotes in the sale key are doubled before it is placed in each SQL string below.
    ''' Steps run in order: clear the Convenio, restore tagged items, find the customer's Convenio,
    ''' check the plate when required, then discount the untagged items.
    ''' </summary>
    Public Sub GravaDescontoConvenio(ByVal byMovimentoControle As String)
        Dim lTblComando As New RecordsetSQLite
        Dim lTblItem As New RecordsetSQLite
        Dim lTblMovimentoItem As New RecordsetSQLite
        Dim lSQL As String
        Dim lMovimentoControle As String = Replace(byMovimentoControle, "'", "''")
        Dim lConvenioAnterior As Double = 0

        lTblComando.Open("SELECT Convenio FROM Movimento WHERE Controle = '" & lMovimentoControle & "'", dbCupomLite, True, 0, 10, 0)
        If Not lTblComando.EOF Then
            ' Stays 0 when the sale row is missing; a value above 0 means a Convenio had been
            ' applied, and only then does the grid need a refresh if no new Convenio is applied.
            lConvenioAnterior = glCommander.ValNull(lTblComando.Item("Convenio"), "**")
        End If

        lTblMovimentoItem.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
        lTblMovimentoItem.Add("Convenio", 0, RecordsetSQLite.TP.Inteiro_1)
        lTblMovimentoItem.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
        lTblMovimentoItem.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)
        ' The Convenio is cleared first, so every early exit below leaves the sale with no
        ' Convenio and its prices restored.
        dbCupomLite.Execute("UPDATE Movimento " & lTblMovimentoItem.Update(False) & " WHERE Controle = '" & lMovimentoControle & "'")

        lTblItem.Open("SELECT * FROM MovimentoItem WHERE ItemControle = '" & lMovimentoControle & "' AND RefProduto = '" & "Convenio" & "'", dbCupomLite, True, 0, 10, 0)
        Dim cValorUnitario As Decimal
        While Not lTblItem.EOF
            ' Cuts the stored text at 14 characters past the decimal comma before converting it.
            ' With no comma, InStr returns 0 and only the first 14 characters are kept.
            cValorUnitario = CDec(Mid(lTblItem.Item("ValorUnitario"), 1, InStr(lTblItem.Item("ValorUnitario"), ",") + 14))
            lTblMovimentoItem.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
            ' Adds the discount back to undo the repricing done further down. Example: 2 units at
            ' 9.00 with a discount of 2.00 give a total of 20.00 and a unit price of 10.00.
            lTblMovimentoItem.Add("ValorUnitario", (cValorUnitario * lTblItem.Item("Quantidade") + lTblItem.Item("ValorDesconto")) / lTblItem.Item("Quantidade"), RecordsetSQLite.TP.Decimal_0)
            lTblMovimentoItem.Add("ValorUnitarioAux", (cValorUnitario * lTblItem.Item("Quantidade") + lTblItem.Item("ValorDesconto")) / lTblItem.Item("QuantidadeCaixa"), RecordsetSQLite.TP.Decimal_0)
            lTblMovimentoItem.Add("TotalItem", Format(cValorUnitario * lTblItem.Item("Quantidade") + lTblItem.Item("ValorDesconto"), "0.00"), RecordsetSQLite.TP.Decimal_0)
            ' Clearing ValorDesconto and RefProduto makes these items pass the discount filters
            ' below again, so they are discounted afresh rather than twice.
            lTblMovimentoItem.Add("ValorDesconto", 0, RecordsetSQLite.TP.Decimal_0)
            lTblMovimentoItem.Add("RefProduto", "", RecordsetSQLite.TP.Texto_2)
            lTblMovimentoItem.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
            lTblMovimentoItem.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)
            dbCupomLite.Execute("UPDATE MovimentoItem " & lTblMovimentoItem.Update(False) & " WHERE Controle = '" & lTblItem.Item("Controle") & "'")
            lTblItem.MoveNext()
        End While

        ' Reloads the sale after the reversal, so what follows starts from the restored prices.
        LerMovimento("")

        ' Finds the Convenio through the sale's customer (Forcli), together with the Convenio's
        ' default discount percentage.
        lSQL = "SELECT Convenio.Codigo, Convenio.PercDesconto"
        lSQL = lSQL & " FROM Movimento"
        lSQL = lSQL & " INNER JOIN PDV.Forcli AS Forcli ON Movimento.Forcli = Forcli.Codigo"
        lSQL = lSQL & " INNER JOIN PDV.Convenio AS Convenio ON Forcli.Convenio = Convenio.Codigo"
        lSQL = lSQL & " WHERE Movimento.Controle = '" & lMovimentoControle & "'"
        lTblComando.Open(lSQL, dbCupomLite, True, 0, 10, 0)
        If lTblComando.EOF Then
            ' With no Convenio for the customer, the grid is refreshed only when a previous
            ' Convenio was removed and prices may have changed.
            If lConvenioAnterior > 0 Then
                LerMovimento("")
                frmFrenteDeCaixaNova.AtualizaGrid(True)
            End If
        Else
            'para este tipo de empresa, enviar somente se a placa estiver correta
            If gltblFilial.Item("TipoEmpresaConfiguracao") = 13 Then
                lSQL = "SELECT Controle"
                lSQL = lSQL & " FROM ConvenioPlaca"
                lSQL = lSQL & " WHERE Convenio = " & lTblComando.Item("Codigo")
                lTblItem.Open(lSQL, dbGeralLite, True, 0, 10, 0)
                ' The plate check applies only when the Convenio has at least one registered
                ' plate. A Convenio with no plates is accepted without it.
                If Not lTblItem.EOF Then
                    lSQL = "SELECT Movimento.Controle"
                    lSQL = lSQL & " FROM Movimento"
                    lSQL = lSQL & " INNER JOIN PDV.ConvenioPlaca AS ConvenioPlaca ON ConvenioPlaca.Convenio = " & lTblComando.Item("Codigo") & " AND RTRIM(LTRIM(ConvenioPlaca.Placa)) = RTRIM(LTRIM(Movimento.PostoPlaca))"
                    ' Plates are compared after trimming both sides, and a sale with an empty or
                    ' null plate never matches.
                    lSQL = lSQL & " WHERE Movimento.Controle = '" & lMovimentoControle & "' AND IFNULL(Movimento.PostoPlaca,'') <> ''"
                    lTblItem.Open(lSQL, dbCupomLite, True, 0, 10, 0)
                    If lTblItem.EOF Then
                        If lConvenioAnterior > 0 Then
                            LerMovimento("")
                            frmFrenteDeCaixaNova.AtualizaGrid(True)
                        End If
                        ' Leaves without applying the Convenio; the reversal and clearing above
                        ' stay in effect.
                        Exit Sub
                    End If
                End If
            End If
            lTblMovimentoItem.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
            lTblMovimentoItem.Add("Convenio", lTblComando.Item("Codigo"), RecordsetSQLite.TP.Inteiro_1)
            lTblMovimentoItem.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
            lTblMovimentoItem.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)
            dbCupomLite.Execute("UPDATE Movimento " & lTblMovimentoItem.Update(False) & " WHERE Controle = '" & lMovimentoControle & "'")

            Dim lDescontoCadastroConvenio As Boolean
            lTblItem.Open("SELECT Convenio FROM ConvenioDesconto WHERE Convenio = " & lTblComando.Item("Codigo") & " LIMIT 1", dbGeralLite, True, 0, 10, 0)
            ' True when the Convenio has any row in ConvenioDesconto. Only then are product-level
            ' rates looked up, and otherwise the Convenio's default percentage applies to every
            ' item.
            lDescontoCadastroConvenio = Not lTblItem.EOF

            lSQL = "SELECT Controle, Produto, Quantidade, QuantidadeCaixa, ValorUnitario, TotalItem"
            lSQL = lSQL & " FROM MovimentoItem"
            lSQL = lSQL & " WHERE ItemControle = '" & lMovimentoControle & "'"
            ' Leaves out items that may not be discounted, items that already have some other
            ' discount, and items already tagged.
            lSQL = lSQL & " AND NaoPermitirDesconto = 0 AND ValorDesconto = 0"
            lSQL = lSQL & " AND IFNULL(RefProduto,'') = ''"
            lTblItem.Open(lSQL, dbCupomLite, True, 0, 10, 0)
            While Not lTblItem.EOF
                'se tem desconto definido no cadastro do convenio, considerar para calculo
                Dim cPercDes As Double = 0
                Dim cValor As Decimal = 0
                If lDescontoCadastroConvenio Then
                    cPercDes = RetornaPercentualDescontoConvenioProduto(lTblComando.Item("Codigo"), lTblItem.Item("Produto"))
                    ' A fixed Convenio price is looked up only when no percentage was found for
                    ' the product, so a percentage always takes precedence.
                    If cPercDes = 0 Then
                        'nao tem percentual, verificar se tem valorUnitario definido para o produto
                        cValor = RetornaValorProdutoConvenio(lTblComando.Item("Codigo"), lTblItem.Item("Produto"))
                    End If
                    If cPercDes = 0 And cValor = 0 Then
                        cPercDes = glCommander.ValNull(lTblComando.Item("PercDesconto"), "**")
                    End If
                Else
                    cPercDes = glCommander.ValNull(lTblComando.Item("PercDesconto"), "**")
                End If

                If cPercDes > 0 Or cValor > 0 Then
                    Dim cValorDesconto As Double
                    If cValor > 0 Then 'se tem valor definido, descontar valor * qtde 
                        ' A fixed price gives a discount equal to the price difference times the
                        ' quantity. Example: list 10.00, Convenio price 8.50, quantity 3 give a
                        ' discount of 4.50. A Convenio price above the list price gives 0, never
                        ' an increase.
                        cValorDesconto = (lTblItem.Item("ValorUnitario") - cValor) * lTblItem.Item("Quantidade")
                        If cValorDesconto < 0 Then cValorDesconto = 0
                    Else
                        cValorDesconto = (lTblItem.Item("TotalItem") * cPercDes) / 100
                    End If

                    ' Int rounds down to whole cents, so with non-negative values the discount is
                    ' truncated and never rounded up. Example: 1.239 becomes 123.9, then 123, then
                    ' 1.23.
                    cValorDesconto = Int(cValorDesconto * 100)
                    cValorDesconto = cValorDesconto / 100

                    ' Format rounds the new line total to two decimals; the unit price values are
                    ' then worked back from that total.
                    Dim cVlTotal As Double = Format(lTblItem.Item("ValorUnitario") * lTblItem.Item("Quantidade") - cValorDesconto, "0.00")
                    lTblMovimentoItem.Add("", Nothing, RecordsetSQLite.TP.Decimal_0)
                    lTblMovimentoItem.Add("ValorDesconto", cValorDesconto, RecordsetSQLite.TP.Decimal_0)
                    lTblMovimentoItem.Add("ValorUnitario", cVlTotal / lTblItem.Item("Quantidade"), RecordsetSQLite.TP.Decimal_0)
                    lTblMovimentoItem.Add("ValorUnitarioAux", cVlTotal / lTblItem.Item("QuantidadeCaixa"), RecordsetSQLite.TP.Decimal_0)
                    lTblMovimentoItem.Add("TotalItem", cVlTotal, RecordsetSQLite.TP.Decimal_0)
                    ' The tag that the reversal loop at the top looks for on the next call.
                    lTblMovimentoItem.Add("RefProduto", "Convenio", RecordsetSQLite.TP.Texto_2)
                    lTblMovimentoItem.Add("DataAlt", Today & " " & TimeOfDay, RecordsetSQLite.TP.Data_Hora_3)
                    lTblMovimentoItem.Add("OperadorAlt", glCodigoOperador, RecordsetSQLite.TP.Inteiro_1)
                    dbCupomLite.Execute("UPDATE MovimentoItem " & lTblMovimentoItem.Update(False) & " WHERE Controle = '" & lTblItem.Item("Controle") & "'")
                End If
                lTblItem.MoveNext()
            End While

            LerMovimento("")
            frmFrenteDeCaixaNova.AtualizaGrid(True)
        End If
    End Sub
    ''' <summary>
    ''' Returns the first match from four rules tried in turn: exact product, product group together
    ''' with product type, group alone, then type alone. It returns 0 when the product is 0 or no
    ''' rule matches.
    ''' </summary>
    Public Function RetornaPercentualDescontoConvenioProduto(byConvenio As Double, Optional byProduto As Double = 0) As Decimal
        Dim lbTabela2 As New RecordsetSQLite
        Dim lbTabela3 As New RecordsetSQLite
        RetornaPercentualDescontoConvenioProduto = 0
        If byProduto = 0 Then
        Else
            lbTabela2.Open("SELECT Grupo, TipoProduto FROM Produto WHERE Codigo = " & byProduto, dbGeralLite, True, 0, 10, 0)
            lbTabela3.Open("SELECT Desconto FROM ConvenioDesconto WHERE Convenio = " & byConvenio & " AND Produto = " & byProduto, dbGeralLite, True, 0, 10, 0)
            If Not lbTabela3.EOF Then
                RetornaPercentualDescontoConvenioProduto = lbTabela3.Item("Desconto")
            Else
                ' The "> 0" conditions stop a product with no group or no type from matching rows
                ' that have 0 in those columns.
                lbTabela3.Open("SELECT Desconto FROM ConvenioDesconto WHERE Convenio = " & byConvenio & " AND Grupo = " & lbTabela2.Item("Grupo") & " AND Tipo = " & lbTabela2.Item("TipoProduto") & " AND Grupo > 0 AND Tipo > 0", dbGeralLite, True, 0, 10, 0)
                If Not lbTabela3.EOF Then
                    RetornaPercentualDescontoConvenioProduto = lbTabela3.Item("Desconto")
                Else
                    lbTabela3.Open("SELECT Desconto FROM ConvenioDesconto WHERE Convenio = " & byConvenio & " AND Grupo = " & lbTabela2.Item("Grupo") & " AND Grupo > 0", dbGeralLite, True, 0, 10, 0)
                    If Not lbTabela3.EOF Then
                        RetornaPercentualDescontoConvenioProduto = lbTabela3.Item("Desconto")
                    Else
                        lbTabela3.Open("SELECT Desconto FROM ConvenioDesconto WHERE Convenio = " & byConvenio & " AND Tipo = " & lbTabela2.Item("TipoProduto") & " AND Tipo > 0", dbGeralLite, True, 0, 10, 0)
                        If Not lbTabela3.EOF Then
                            RetornaPercentualDescontoConvenioProduto = lbTabela3.Item("Desconto")
                        Else

                        End If
                    End If
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Looks only for an exact-product ValorProduto. When no row is found the function ends without
    ''' Return and so yields the Decimal default, 0.
    ''' </summary>
    Public Function RetornaValorProdutoConvenio(byConvenio As Double, Optional byProduto As Double = 0) As Decimal
        Dim lbTabela2 As New RecordsetSQLite
        Dim lbTabela3 As New RecordsetSQLite
        If byProduto = 0 Then
            Return 0
        Else
            lbTabela3.Open("SELECT ValorProduto FROM ConvenioDesconto WHERE Convenio = " & byConvenio & " AND Produto = " & byProduto, dbGeralLite, True, 0, 10, 0)
            If Not lbTabela3.EOF Then
                Return lbTabela3.Item("ValorProduto")
            Else

            End If
        End If
    End Function



    ''' <summary>
    ''' The flag is True only while pending window messages are processed, so code that reads
    ''' glTecladoBloqueado can tell it is running inside this call.
    ''' </summary>
    Public Sub DoEvents()
        glTecladoBloqueado = True
        Application.DoEvents()
        glTecladoBloqueado = False
    End Sub
    Public Sub setPosUp()
        ' Virtual keys 16 (Shift) and 9 (Tab); KEYEVENTF_KEYUP releases a key. Shift+Tab moves focus to the
        ' previous control.
        keybd_event(16, 0, 0, 0)
        keybd_event(9, 0, 0, 0)
        keybd_event(9, 0, KEYEVENTF_KEYUP, 0)
        keybd_event(16, 0, KEYEVENTF_KEYUP, 0)
    End Sub
    ''' <summary>
    ''' The same Tab press and release without Shift, which moves focus to the next control.
    ''' </summary>
    Public Sub setPosDown()
        keybd_event(9, 0, 0, 0)
        keybd_event(9, 0, KEYEVENTF_KEYUP, 0)
    End Sub

    ''' <summary>
    ''' The search list comes from byLista, or else from the control's own ListaPesquisa, and
    ''' nothing happens when both are empty. A control with a Service asks for a partial search.
    ''' </summary>
    Public Sub ProcuraCadastroGeral(ByVal byControl As TextBoxEx, Optional byLista As String = "", Optional byWhere As String = "")
        Dim lParcial As Boolean = False
        Dim lLista As String
        lLista = byLista
        If lLista = "" Then
            lLista = byControl.ListaPesquisa
        End If
        If lLista = "" Then
            Exit Sub
        End If
        If Not byControl.Service Is Nothing Then
            lParcial = True
        End If
        ' Only on a successful choice is the chosen code written to the control, and then the
        ' record is looked up to fill its name box when the control has one and a Base.
        If Pesquisar.MontaListaSQL(lLista, byWhere, "", lParcial) Then
            byControl.Text = Pesquisar.glCodigo
            If Not byControl.txtNome Is Nothing And byControl.Base <> "" Then
                byControl.ProcuraCadastro()
            End If
        End If
        byControl.SelecionaTexto()
    End Sub

    ''' <summary>
    ''' The numeric sum of day, a parity-chosen offset and month is computed first, because + binds
    ''' tighter than &amp;. That sum is then joined to the stored "SENHA BD" entry in upper case, so
    ''' the result changes from day to day.
    ''' </summary>
    Public Function SenhaAdministrador() As String
        Dim lDia As Long
        If Today.Day Mod 2 = 0 Then
            lDia = 22
        Else
            lDia = 11
        End If
        SenhaAdministrador = Today.Day + lDia + Today.Month & UCase(glCommander.BuscaEntradaPadraoSQLite("SENHA BD", dbGeralLite))
    End Function

    ''' <summary>
    ''' Blank text returns "" or, if CFixo_se_vazio is set, TamLinha spaces.
    ''' </summary>
    Public Function Centralizar(ByVal Texto As String, ByVal TamLinha As Integer, Optional ByVal CFixo_se_vazio As Boolean = False) As String
        Dim lEspacos As Integer
        Dim lJaEspacos As Integer
        Dim lNovoTexto As String

        If Len(Trim(Texto)) = 0 Then
            Centralizar = ""
            If CFixo_se_vazio = True Then Centralizar = Space(TamLinha)
            Exit Function
        End If
        lEspacos = TamLinha - Len(Trim(Texto))
        ' Int of half the spare width pads both sides equally, and CFixo then fits the result to
        ' TamLinha. Example: "ABC" in 10 gets 7 spare spaces, 3 on each side, 9 characters before
        ' CFixo. Text at least as long as the line is only trimmed.
        lJaEspacos = Int(lEspacos / 2)
        If lJaEspacos > 0 Then
            lNovoTexto = StrDup(lJaEspacos, " ") & Trim(Texto) & StrDup(lJaEspacos, " ")
        Else
            lNovoTexto = Trim(Texto)
        End If

        Centralizar = glCommander.CFixo(lNovoTexto, TamLinha, "T")
    End Function



    ''' <summary>
    ''' Returns False at once while glON is off, so after one failure no further test queries run
    ''' until glON is set True again.
    ''' </summary>
    Public Function VerificaConexaoONLINE() As Boolean
        Dim lTbl As New Recordset

        VerificaConexaoONLINE = False
        If Not glON Then Exit Function
        VerificaConexaoONLINE = OpenService(lTbl, "SELECT Codigo FROM Empresa", "Empresa", "GERAL", True, False, 5)
        If VerificaConexaoONLINE Then
            If glCommander.IDTerminal = 0 Then
                ' The terminal ID is loaded only after a connection succeeds and only while it is
                ' still 0.
                CarregarIDTerminal()
            End If
        Else
            glON = False
        End If
    End Function

    Public Sub CarregaComboFilial(ByRef byCombo As ComboBox, ByVal bySomenteFiliaisDoTerminal As Boolean, Optional ByVal byCodigoFilial As Integer = 0)
        Dim lTblEmpresa As New RecordsetSQLite
        Dim lSQL As String

        If byCodigoFilial = 0 Then
            ' A code of 0 means the terminal's own branch should be selected.
            byCodigoFilial = glTblPDVTerminal.Item("Filial")
        End If
        lSQL = "SELECT Codigo, Nome"
        lSQL = lSQL & " FROM Filial"
        If bySomenteFiliaisDoTerminal Then
            lSQL = lSQL & " WHERE Codigo = " & glTblPDVTerminal.Item("Filial")
        End If
        lSQL = lSQL & " ORDER BY Codigo"
        lTblEmpresa.Open(lSQL, dbGeralLite, True, 0, 10, 0)
        byCombo.Items.Clear()
        While Not lTblEmpresa.EOF
            ' Entries look like "000012 - Name": a six-digit zero-padded code, then the name.
            byCombo.Items.Add(Format(lTblEmpresa.Item("Codigo"), "000000") & " - " & lTblEmpresa.Item("Nome"))
            If lTblEmpresa.Item("Codigo") = byCodigoFilial Then
                ' The recordset's AbsolutePosition is used as the combo index, so each row must
                ' line up with the item just added for it.
                byCombo.SelectedIndex = lTblEmpresa.AbsolutePosition
            End If
            lTblEmpresa.MoveNext()
        End While
        ' When no row matched the wanted branch, the first entry is selected instead.
        If byCombo.SelectedIndex < 0 And byCombo.Items.Count > 0 Then byCombo.SelectedIndex = 0
    End Sub
End Module
