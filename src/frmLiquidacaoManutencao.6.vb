' Builds and prints a payment receipt for an installment, looks up a customer's or supplier's
' ledger account, sets up the columns of the liquidation grid, and handles a few small form
' events. The receipt is built up in a single string. Its header and title lines end in vbCrLf,
' while body lines end in Chr(27). Every Chr(27) is turned into vbCrLf just before the text goes
' to glFiscal.ecf_ImprimirTexto, once per copy. The grid does not create its own columns, so the
' columns defined in MontaGrid must match the field names of whatever data source is bound to it.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports CentralCompumate.Net

Partial Public Class frmLiquidacaoManutencao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the header block with the branch's name, address and phone only when
    ''' byImpressoraFiscal is False. When byTextoUnicoComprovante is not blank, it replaces the
    ''' title/installment detail block. The credit-limit block depends on a terminal setting and on
    ''' a positive limit.
    ''' </summary>
    Sub ImprimeComprovantePgtoParcela(byCodigoForcli As Long, byNomeForcli As String, byLimiteCredito As Decimal, byTitulo As Double, byParcela As Long, byFilial As Long, byDataVcto As String, byDataPgto As String, byValorPago As Decimal, byTextoUnicoComprovante As String, Optional byImpressoraFiscal As Boolean = True, Optional byJuros As Decimal = 0, Optional byDesconto As Decimal = 0, Optional byViasCompravante As Integer = -1)
        Dim pcTexto As String
        Dim nLin As Long
        Dim nColunas As Integer

        ' When the setting's value is 0, the receipt is 40 columns wide. Any other value gives 64.
        ' That width drives the separators, centering and truncation below.
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVUsar64CaracteresComprovantePagamento", dbGeralLite), "**") = 0 Then
            nColunas = 40
        Else
            nColunas = 64
        End If

        ' -1 is the "not given" value, so the number of copies comes from the terminal's
        ' ViasComprovantePgto.
        If byViasCompravante = -1 Then byViasCompravante = glTblPDVTerminal("ViasComprovantePgto")
        ' A zero count, whether passed in or configured, becomes 1, so at least one copy prints.
        ' Any other negative count makes the print loop run zero times.
        If byViasCompravante = 0 Then byViasCompravante = 1

        pcTexto = ""

        If byImpressoraFiscal = False Then
            pcTexto = pcTexto + glCommander.CFixo(gltblFilial("nome"), nColunas, "T") + vbCrLf
            pcTexto = pcTexto + glCommander.CFixo(gltblFilial("Endereco"), nColunas, "T") + vbCrLf
            pcTexto = pcTexto + glCommander.CFixo(gltblFilial("CEP") & " - " & gltblFilial("Cidade") & " - " & gltblFilial("UF"), nColunas, "T") + vbCrLf
            If Trim(gltblFilial("fone")) <> "" Then
                pcTexto = pcTexto + glCommander.CFixo("FONE: " & gltblFilial("fone"), nColunas, "T") + vbCrLf
            End If
            ' The current date and time are passed with a fixed width of 16, not nColunas.
            pcTexto = pcTexto + glCommander.CFixo(Now, 16, "T") + vbCrLf
        End If

        pcTexto = pcTexto + StrDup(nColunas, "-") + vbCrLf
        pcTexto = pcTexto + Centralizar("P A G A M E N T O   D E   T I T U L O", nColunas, False) + vbCrLf
        pcTexto = pcTexto + StrDup(nColunas, "-") + vbCrLf

        ' The customer line is cut to nColunas characters. From here on, Chr(27) marks line ends
        ' so the body can be turned into CRLF text in one Replace before printing.
        pcTexto = pcTexto + Strings.Left("Cliente: " & byCodigoForcli & " - " & byNomeForcli, nColunas) + Chr(27)
        ' With a custom text, the output shows only the customer, that text and the total paid.
        ' The title/installment lines and the breakdown below are skipped.
        If Trim(byTextoUnicoComprovante) <> "" Then
            pcTexto = pcTexto + byTextoUnicoComprovante
            pcTexto = pcTexto + Chr(27)
            pcTexto = pcTexto + Strings.Left("Total Pago: " + Format(byValorPago, "#,###,##0.00"), nColunas) + Chr(27)
            pcTexto = pcTexto + Chr(27)
        Else
            pcTexto = pcTexto + StrDup(nColunas, "-") + Chr(27)

            pcTexto = pcTexto + "Titulo.....: " & byTitulo & "/" & byParcela & "    Filial: " & byFilial & Chr(27)
            pcTexto = pcTexto + "Data Vcto..: " & byDataVcto + Chr(27)
            pcTexto = pcTexto + "Data Pgto..: " & byDataPgto + Chr(27)

            ' A breakdown appears only when there is interest or a discount. The installment's own
            ' value is rebuilt from the amount paid. For example, paid 105.00 with juros 10.00 and
            ' desconto 5.00 gives 105 - 10 + 5 = 100.00.
            If byJuros > 0 Or byDesconto > 0 Then
                pcTexto = pcTexto + "R$ Parcela....: " & Format(byValorPago - byJuros + byDesconto, "#,##0.00") + "(+)" + Chr(27)
                If byJuros > 0 Then
                    pcTexto = pcTexto + "R$ Juros...: " & Format(byJuros, "#,##0.00") + "(+)" + Chr(27)
                End If

                If byDesconto > 0 Then
                    pcTexto = pcTexto + "R$ Desconto: " & Format(byDesconto, "#,##0.00") + "(-)" + Chr(27)
                End If
            End If

            pcTexto = pcTexto + "R$ Pago...: " & Format(byValorPago, "#,##0.00") + Chr(27)
            pcTexto = pcTexto + StrDup(nColunas, "-") + Chr(27)
        End If

        '' Verifica se permite imprimir limite de credito !!
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVLimiteDeCredito", dbGeralLite), "**") = 1 Then
            ' Only runs when the "TerminalPDVLimiteDeCredito" setting equals 1 and the limit is
            ' positive. The balance is the limit minus the debit from BuscarSaldo. For example, a
            ' limit of 1,000.00 and a debit of 250.00 print a balance of 750.00. These lines use
            ' fixed widths of 20 + 41 whatever nColunas is.
            If byLimiteCredito > 0 Then

                Dim byDebito As Decimal = BuscarSaldo(byCodigoForcli, "")

                pcTexto = pcTexto + StrDup(nColunas, ".") + Chr(27)
                pcTexto = pcTexto + glCommander.CFixo("LIMITE DE CREDITO: ", 20, "N") + glCommander.CFixo(Format(byLimiteCredito, "#,##0.00"), 41, "N") + Chr(27)
                pcTexto = pcTexto + glCommander.CFixo("DEBITO (COMPRAS).: ", 20, "N") + glCommander.CFixo(Format(byDebito, "#,##0.00"), 41, "N") + "(-)" + Chr(27)
                pcTexto = pcTexto + glCommander.CFixo("SALDO............: ", 20, "N") + glCommander.CFixo(Format(byLimiteCredito - byDebito, "#,##0.00"), 41, "N") + Chr(27)
                pcTexto = pcTexto + StrDup(nColunas, ".") + Chr(27)
            End If
        End If

        ' The Replace converts the text on the first pass. On later copies there is no Chr(27)
        ' left, so it changes nothing.
        For nLin = 1 To byViasCompravante
            pcTexto = Replace(pcTexto, Chr(27), vbCrLf)

            ' Keeps retrying the print while it returns False, until the user answers No. After
            ' that, the loop moves on to the next copy, so a failed copy does not stop the rest.
            Do While glFiscal.ecf_ImprimirTexto(pcTexto, "", 0, False, False, "", "", False, "", True) = False
                If MsgBox("Tentar novamente?", vbQuestion + vbYesNo) = vbNo Then
                    Exit Do
                End If
            Loop
        Next

    End Sub

    ''' <summary>
    ''' Returns 0 when the ForcliCTB table does not exist or when no row matches. Otherwise it
    ''' prefers the row for byTipo, byForcli and byFilial, then falls back to the row whose branch
    ''' is 0. A NULL Filial counts as 0 in both queries. When byFilial is 0, the fallback simply
    ''' repeats the first query.
    ''' </summary>
    Function BuscaContaForcli(byTipo As Integer, byForcli As Long, Optional byFilial As Integer = 0) As Long
        Dim rsForcliCTB As New Recordset

        BuscaContaForcli = 0


        ' Checks sysobjects so the lookup quietly returns 0 on databases without ForcliCTB instead
        ' of querying a missing table.
        glCommander.openService(rsForcliCTB, "select * from dbo.sysobjects where name = 'ForcliCTB'", "BuscaContaForcli", "GERAL")
        If rsForcliCTB.EOF = True Then Exit Function

        '' Verifica se existe cadastro para forcli/filial
        glCommander.openService(rsForcliCTB, "select conta from ForcliCTB where tipo =  " & byTipo & " and forcli = " & byForcli & " And isnull(Filial, 0) = " & byFilial, "ForcliCTB", "GERAL")
        ' A branch-specific match returns at once, so the general branch-0 row is used only when
        ' no such match exists.
        Select Case rsForcliCTB.EOF
            Case False
                BuscaContaForcli = glCommander.ValNull(rsForcliCTB.Fields("Conta"), "**")
                Exit Function
        End Select


        ' General account for this tipo and forcli, used for any branch that has no row of its
        ' own.
        glCommander.openService(rsForcliCTB, "select conta from ForcliCTB where tipo =  " & byTipo & " and forcli = " & byForcli & " And isnull(Filial, 0) = 0", "ForcliCTB", "GERAL")
        If rsForcliCTB.EOF = False Then
            BuscaContaForcli = glCommander.ValNull(rsForcliCTB.Fields("Conta"), "**")
        End If

    End Function

    ''' <summary>
    ''' Rebuilds all columns from scratch, so calling it again does not duplicate them. Every column
    ''' is read-only and bound by DataPropertyName, so the bound source must supply fields with
    ''' these names.
    ''' </summary>
    Private Sub MontaGrid()

        grd.RowsDefaultCellStyle.BackColor = Color.White
        grd.AlternatingRowsDefaultCellStyle.BackColor = Color.LightSteelBlue

        grd.ForeColor = Color.Black
        grd.GridColor = Color.White
        ' With auto-generation off, only the columns defined below appear, however many fields the
        ' data source has.
        grd.AutoGenerateColumns = False
        grd.AllowUserToAddRows = False
        grd.AllowUserToDeleteRows = False
        grd.AllowUserToResizeRows = False
        grd.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grd.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing

        grd.TopLeftHeaderCell.Style.ForeColor = Color.Blue


        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grd.RowHeadersVisible = False
        grd.MultiSelect = False


        ' Removes any earlier columns before adding them again by name. Adding a column that
        ' already exists would break the With blocks that look columns up by name.
        grd.Columns.Clear()
        ' Controle is bound but hidden, so it stays available in the row data without being shown.
        grd.Columns.Add("Controle", "Controle")
        With grd.Columns("Controle")
            .ReadOnly = True
            .DataPropertyName = "Controle"
            .Width = 45
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With


        grd.Columns.Add("DataPgto", "Data Pgto")
        With grd.Columns("DataPgto")
            .ReadOnly = True
            .DataPropertyName = "DataPgto"
            .Width = 70
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With


        grd.Columns.Add("TipoNome", "Tipo")
        With grd.Columns("TipoNome")
            .ReadOnly = True
            .DataPropertyName = "TipoNome"
            .Width = 150
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("Valor", "Valor")
        With grd.Columns("Valor")
            .ReadOnly = True
            .DataPropertyName = "Valor"
            .Width = 80
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Shows amounts with thousand separators and two decimals.
            .DefaultCellStyle.Format = "###,###,##0.00"
        End With


        grd.Columns.Add("PortadorNome", "Portador")
        With grd.Columns("PortadorNome")
            .ReadOnly = True
            .DataPropertyName = "PortadorNome"
            .Width = 150
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("SituacaoNome", "Situação")
        With grd.Columns("SituacaoNome")
            .ReadOnly = True
            .DataPropertyName = "SituacaoNome"
            .Width = 150
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grd.Columns.Add("Comentario", "Comentário")
        With grd.Columns("Comentario")
            .ReadOnly = True
            .DataPropertyName = "Comentario"
            .Width = 150
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' The debit/credit account-name columns exist only when pbContabilidade is True. Code
        ' reading them by name must check that flag first.
        If pbContabilidade = True Then
            grd.Columns.Add("DebitoNome", "Debito")
            With grd.Columns("DebitoNome")
                .ReadOnly = True
                .DataPropertyName = "DebitoNome"
                .Width = 150
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With

            grd.Columns.Add("CreditoNome", "Credito")
            With grd.Columns("CreditoNome")
                .ReadOnly = True
                .DataPropertyName = "CreditoNome"
                .Width = 150
                .Visible = True
                .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
        End If

        ' AutoNumero is hidden and kept at its minimum width. It is carried in each row for code
        ' that needs the record's number.
        grd.Columns.Add("AutoNumero", "AutoNumero")
        With grd.Columns("AutoNumero")
            .ReadOnly = True
            .DataPropertyName = "AutoNumero"
            .Width = .MinimumWidth
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

    End Sub

    ''' <summary>
    ''' Paired with LostFocus below, which makes the same InverteCorBotao call when focus leaves the
    ''' button.
    ''' </summary>
    Private Sub cmdLiquidar_GotFocus(sender As Object, e As EventArgs) Handles cmdLiquidar.GotFocus
        InverteCorBotao(cmdLiquidar)
    End Sub

    Private Sub cmdLiquidar_LostFocus(sender As Object, e As EventArgs) Handles cmdLiquidar.LostFocus
        InverteCorBotao(cmdLiquidar)
    End Sub

    Private Sub chkGravarTrocoComoJuro_CheckedChanged(sender As Object, e As EventArgs) Handles chkGravarTrocoComoJuro.CheckedChanged
        ' Only swaps the label when it already reads "Troco:" or "Juros:". Any other caption is
        ' left as it is when the checkbox changes.
        If lblTroco.Text = "Troco:" Or lblTroco.Text = "Juros:" Then

            If chkGravarTrocoComoJuro.Checked = False Then
                lblTroco.Text = "Troco:"
            Else
                lblTroco.Text = "Juros:"
            End If

        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping the timer first makes each Start give exactly one ControleTotal("NOVO") call
        ' instead of one every interval.
        Timer1.Stop()
        ControleTotal("NOVO")
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub


End Class
