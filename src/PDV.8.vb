' Helpers for the point-of-sale module: showing a modal message on the UI thread, applying the
' branch theme colour to buttons, registering this machine as a numbered terminal, working out
' discount and surcharge limits, and loading or undoing "CresceVendas" item discounts.
' SetaCaldaRioCor must run before SetaCorBotao or InverteCorBotao, because those read the
' glCaldaRioCor it fills. CarregarIDTerminal sets glCommander.IDTerminal. The two CresceVendas
' routines both act on the items of the current glTblMovimento and keep
' glCresceVendasTotalDescontoItem in step.
Imports System.Data
Imports SQLiteData
Imports System.Math
Imports CentralPix.Net
Imports CentralCompumate.Net
Imports Namtuk.Aplicativo
Imports System.Drawing.Printing
Imports System.ServiceModel


Partial Module PDV

    Public Function MsgBoxNovo(ByVal byMensagem As String, ByVal byTitulo As String, ByVal byTipoMensagem As frmMensagem.TipoMensagem, Optional byDefaultButton As Integer = 1) As System.Windows.Forms.DialogResult

        Dim vpFormActive As System.Windows.Forms.Form

        ' The owner is the first form in Application.OpenForms, which is not necessarily the
        ' active one; if no form is open, the function returns the default DialogResult.None and
        ' nothing is shown.
        vpFormActive = (From f As Form In Application.OpenForms.Cast(Of Form) _
                        ).FirstOrDefault

        If vpFormActive IsNot Nothing Then
            If vpFormActive.InvokeRequired Then
                ' When called from a worker thread, the call re-enters itself on the form's UI
                ' thread through Invoke, so the dialog is always created on the thread that owns
                ' its owner form.
                MsgBoxNovo = vpFormActive.Invoke(Function() MsgBoxNovo(byMensagem, byTitulo, byTipoMensagem, byDefaultButton))
            Else
                Using frmMsg As New frmMensagem(byMensagem, byTitulo, byTipoMensagem, byDefaultButton)
                    Return frmMsg.ShowDialog(vpFormActive)
                End Using
            End If
        End If

    End Function

    Public Sub SetaCaldaRioCor()

        ' An empty setting and the value 16777215 both fall back to DarkSlateBlue; any other value
        ' is read as a Win32 COLORREF integer.
        If gltblFilial("CaldaRioCor") = "" Or gltblFilial("CaldaRioCor") = "16777215" Then
            glCaldaRioCor = Color.DarkSlateBlue
        Else
            glCaldaRioCor = ColorTranslator.FromWin32(CInt(gltblFilial("CaldaRioCor")))
        End If

        If gltblFilial("CaldaRioCorItens") = "" Or gltblFilial("CaldaRioCorItens") = "16777215" Then
            glCaldaRioCorItens = Color.DarkSlateBlue
        Else
            glCaldaRioCorItens = ColorTranslator.FromWin32(CInt(gltblFilial("CaldaRioCorItens")))
        End If

    End Sub

    Public Sub CarregarIDTerminal()
        Dim vpTerminal As New Recordset
        Dim vpTblEmpresa As New Recordset
        Dim vpIDTerminal As Integer
        Dim vpBatchID = System.Guid.NewGuid

        ' Makes sure an operator code is available before AtribuirDataOperador stamps the rows
        ' written below.
        If glCommander.Operador = 0 Then glCommander.Operador = glCodigoOperador

        OpenService(vpTblEmpresa, "select codigo from empresa", "Empresa", "GERAL", False, True, 0)

        ' With no company row, the sub exits without setting glCommander.IDTerminal.
        If vpTblEmpresa.EOF Then Exit Sub

        ' Looks for a row for this SQL login and this computer name, within the first company's
        ' branch; the computer name has its quotes doubled for the SQL literal.
        OpenService(vpTerminal, "Select * from  terminal where usuariosql = (select system_user) and terminal = '" & Replace(SystemInformation.ComputerName, "'", "''") & "' and Filial in (select top 1 codigo from Empresa)", "Terminal", "GERAL", False, True, 0)

        If vpTerminal.EOF Then

            OpenService(vpTerminal, "Select max(Controle) from terminal ", "Terminal", "GERAL", False, True, 0)

            ' MAX over an empty table returns NULL, so the first terminal ever registered gets 1.
            If IsDBNull(vpTerminal.Fields(0)) Then
                vpIDTerminal = 1
            Else
                vpIDTerminal = vpTerminal.Fields(0) + 1
            End If

            ' Identifiers are capped at three digits, to match the "000" format used in Contador.
            ' Past 999, the least recently altered row (oldest dataalt) is taken over by this
            ' machine instead. If no such row exists, vpIDTerminal keeps the value above 999.
            If vpIDTerminal > 999 Then

                OpenService(vpTerminal, "Select top 1 controle from Terminal where controle > 0 and Filial in (select top 1 codigo from Empresa)  order by dataalt ", "Terminal", "GERAL", False, True, 0)

                If Not vpTerminal.EOF Then

                    vpTerminal.MoveFirst()

                    vpTerminal.Clear()
                    ' The reused row is rewritten with the expressions system_user and
                    ' HOST_NAME(), so the lookup above finds it on this machine next time.
                    vpTerminal.Add("usuariosql", "system_user", Recordset.TP.Direto)
                    vpTerminal.Add("Terminal", "HOST_NAME()", Recordset.TP.Direto)
                    glCommander.AtribuirDataOperador(vpTerminal)

                    ExecuteService("Update Terminal " & vpTerminal.Update(False) & " where Controle = " & vpTerminal.Fields("Controle"), "GERAL", vpBatchID, False, True)

                    vpIDTerminal = vpTerminal.Fields("Controle")

                End If
            Else
                vpTerminal.Clear()
                vpTerminal.Add("Controle", vpIDTerminal, Recordset.TP.Direto)
                vpTerminal.Add("usuariosql", "system_user", Recordset.TP.Direto)
                vpTerminal.Add("Terminal", "HOST_NAME()", Recordset.TP.Direto)
                vpTerminal.Add("Filial", vpTblEmpresa.Fields("codigo"), Recordset.TP.Direto)
                ' Contador is built as branch code, then the three-digit terminal number, then
                ' seven zeros; e.g. branch 5 and terminal 7 give "50070000000".
                vpTerminal.Add("Contador", vpTblEmpresa.Fields("codigo") & Format(vpIDTerminal, "000") & "0000000", Recordset.TP.Direto)
                glCommander.AtribuirDataOperador(vpTerminal)
                ExecuteService("Insert into Terminal " & vpTerminal.Insert(False), "GERAL", vpBatchID, False, True)
            End If

        Else
            vpTerminal.Clear()

            glCommander.AtribuirDataOperador(vpTerminal)

            ' For an already registered terminal, only the data added by AtribuirDataOperador is
            ' written back, and its existing Controle is kept.
            ExecuteService("Update Terminal " & vpTerminal.Update(False) & " where Controle = " & vpTerminal.Fields("Controle"), "GERAL", vpBatchID, False, True)
            vpIDTerminal = vpTerminal.Fields("Controle")

        End If

        glCommander.IDTerminal = vpIDTerminal

    End Sub

    Public Sub SetaCorBotao(ByVal byButton As Namtuk.MyCommandButtonNET)

        byButton.BackColor = glCaldaRioCor
        byButton.BackColorDisabled = glCaldaRioCor
        byButton.BackColorDown = glCaldaRioCor
        byButton.BackColorFocus = glCaldaRioCor
        byButton.BackColorOver = glCaldaRioCor
        byButton.BorderColor = glCaldaRioCor

    End Sub

    Public Sub InverteCorBotao(ByVal byButton As Namtuk.MyCommandButtonNET)

        ' Which style to switch to is decided by comparing BackColor with glCaldaRioCor, so this
        ' relies on BackColor having been assigned from glCaldaRioCor, as SetaCorBotao does. A
        ' filled button becomes outlined (white background, themed text and border, gray disabled
        ' text); any other button becomes filled with white text.
        If byButton.BackColor = glCaldaRioCor Then
            byButton.BackColor = Color.White
            byButton.BackColorDisabled = Color.White
            byButton.BackColorDown = Color.White
            byButton.BackColorFocus = Color.White
            byButton.BackColorOver = Color.White
            byButton.BorderColor = glCaldaRioCor
            byButton.ForeColor = glCaldaRioCor
            byButton.ForeColorDisabled = Color.Gray
            byButton.ForeColorDown = glCaldaRioCor
            byButton.ForeColorFocus = glCaldaRioCor
            byButton.ForeColorOver = glCaldaRioCor
        Else
            byButton.BackColor = glCaldaRioCor
            byButton.BackColorDisabled = glCaldaRioCor
            byButton.BackColorDown = glCaldaRioCor
            byButton.BackColorFocus = glCaldaRioCor
            byButton.BackColorOver = glCaldaRioCor
            byButton.BorderColor = glCaldaRioCor
            byButton.ForeColor = Color.White
            byButton.ForeColorDisabled = Color.White
            byButton.ForeColorDown = Color.White
            byButton.ForeColorFocus = Color.White
            byButton.ForeColorOver = Color.White
        End If

    End Sub

    Public Function PercentualDescontoPermitido(ByVal byCodigoOperador As Long, Optional ByVal byToleranciaInf As Decimal = 0) As Decimal
        Dim vpPercentual As Decimal
        Dim vpTblOperador As New RecordsetSQLite

        ' The terminal's default percentage is the starting value; it is kept when the operator
        ' row is missing or none of the branches below applies.
        vpPercentual = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVPercDescontoPadrao", dbGeralLite), "**")

        vpTblOperador.Open("SELECT Permitir, DescontoMaximo FROM Operador WHERE Codigo = " & byCodigoOperador, dbGeralLite, True, 0, 10, 0)

        If Not vpTblOperador.EOF Then
            ' Precedence: flag 20 of Permitir gives 99, else a positive DescontoMaximo, else a
            ' positive tolerance. For example, DescontoMaximo 0 with tolerance 5 yields 5.
            If Mid(vpTblOperador("Permitir"), 20, 1) = 1 Then
                vpPercentual = 99
            ElseIf vpTblOperador("DescontoMaximo") > 0 Then
                vpPercentual = vpTblOperador("DescontoMaximo")
            ElseIf byToleranciaInf > 0 Then
                vpPercentual = byToleranciaInf
            End If
        End If

        ' With neither a logged-in nor a validated operator, the limit becomes 99 whatever was
        ' found above.
        If glCodigoOperador = 0 And glCodigoOperadorValidado = 0 Then vpPercentual = 99

        Return vpPercentual

    End Function

    Public Function PercentualAcrescimoPermitido(ByVal byCodigoOperador As Long, Optional ByVal byToleranciaSup As Decimal = 0) As Decimal
        Dim vpPercentual As Decimal
        Dim vpTblOperador As New RecordsetSQLite

        ' The result depends only on the tolerance and the global operator codes: a positive
        ' tolerance is used as is, otherwise 99.
        If byToleranciaSup > 0 Then
            vpPercentual = byToleranciaSup
        Else
            vpPercentual = 99
        End If

        If glCodigoOperador = 0 And glCodigoOperadorValidado = 0 Then vpPercentual = 99

        Return vpPercentual

    End Function

    Public Sub CarregaDescontoCresceVendas()
        Dim vpSql As String
        Dim vpTblDesconto As New RecordsetSQLite

        ' Reset first, so the total stays 0 when no row is returned.
        glCresceVendasTotalDescontoItem = 0

        vpSql = "SELECT SUM(ValorDesconto) AS TotalDesconto"
        vpSql = vpSql & " FROM MovimentoItem"
        vpSql = vpSql & " WHERE ItemControle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'"
        ' Only items whose RefProduto begins with the 12 characters "CresceVendas" are summed.
        vpSql = vpSql & " AND substr(RefProduto, 1, 12) = 'CresceVendas'"

        vpTblDesconto.Open(vpSql, dbCupomLite, True, 0, 10, 0)

        If Not vpTblDesconto.EOF Then glCresceVendasTotalDescontoItem = glCommander.ValNull(vpTblDesconto("TotalDesconto"), "**")

    End Sub

    Public Sub RemoveDescontosCresceVendas()
        Dim vpSql As String
        Dim vpTblDesconto As New RecordsetSQLite
        Dim vpRSUpdateItem As New Recordset
        Dim vpNewValorUnitario As Decimal
        Dim vpTotalDesconto As Decimal
        Dim vpTotal As Decimal

        glCresceVendasTotalDescontoItem = 0

        vpSql = "SELECT Controle, QuantidadeCaixa, ValorUnitarioAux, ValorDesconto, TotalItem, substr(RefProduto, 21, length(RefProduto)) as CresceVendasDesc"
        vpSql = vpSql & " FROM MovimentoItem"
        vpSql = vpSql & " WHERE ItemControle = '" & Replace(glTblMovimento("Controle").ToString, "'", "''") & "'"
        vpSql = vpSql & " AND substr(RefProduto, 1, 12) = 'CresceVendas'"
        vpSql = vpSql & " ORDER BY Item"

        vpTblDesconto.Open(vpSql, dbCupomLite, True, 0, 10, 0)

        If Not vpTblDesconto.EOF Then

            Do While Not (vpTblDesconto.EOF)

                vpTotalDesconto = 0

                ' The undiscounted total is rebuilt from the stored total plus its discount. For
                ' example, TotalItem 90 and ValorDesconto 10 over QuantidadeCaixa 4 give a total
                ' of 100 and a unit price of 25. A QuantidadeCaixa of 0 makes this Decimal
                ' division throw DivideByZeroException.
                vpTotal = vpTblDesconto("TotalItem") + vpTblDesconto("ValorDesconto")

                vpNewValorUnitario = (vpTotal) / vpTblDesconto("QuantidadeCaixa")

                vpRSUpdateItem.Add("", Nothing, Recordset.TP.Valor)
                vpRSUpdateItem.Add("ValorDesconto", vpTotalDesconto, Recordset.TP.Valor)
                vpRSUpdateItem.Add("ValorUnitario", vpNewValorUnitario, Recordset.TP.Valor)
                vpRSUpdateItem.Add("ValorUnitarioAux", vpNewValorUnitario, Recordset.TP.Valor)
                vpRSUpdateItem.Add("TotalItem", vpTotal, Recordset.TP.Valor)
                ' Clearing RefProduto removes the "CresceVendas" tag, so later runs of this sub
                ' and of CarregaDescontoCresceVendas no longer match the item.
                vpRSUpdateItem.Add("RefProduto", "", Recordset.TP.Texto)
                vpRSUpdateItem.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data)
                vpRSUpdateItem.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Direto)
                dbCupomLite.Execute("UPDATE MovimentoItem " & vpRSUpdateItem.Update(False) & " WHERE Controle = '" & Replace(vpTblDesconto("Controle").ToString, "'", "''") & "'")

                vpTblDesconto.MoveNext()
            Loop

        End If

    End Sub

End Module
