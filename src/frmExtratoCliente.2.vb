' Builds the customer statement screen: lookups for branch and customer, touch keyboards for
' input, a quick "up to amount" marking of instalments and a printed 40-column statement. Load
' wires the lookup boxes and reads settings; Activated puts the cursor on the customer once per
' instance. cmdAteValor works on the ExtratoCC rows of the current terminal through the service,
' retrying each update until it succeeds. MontaTextoExtrato reads the grid and the limit boxes, so
' it reflects whatever is on screen when called.
Imports System.Guid
Imports CentralCompumate.Net

Partial Public Class frmExtratoCliente
    Inherits System.Windows.Forms.Form

#Region "Cadastro filial"
    Private Sub cmdListaFilial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListaFilial.Click
        ' Opens the general search for the box, with both filters left blank.
        Call PDV.ProcuraCadastroGeral(Me.txtFilial, "", "")
    End Sub

    Private Sub cmdListaForcli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListaForcli.Click
        Call PDV.ProcuraCadastroGeral(Me.txtForcli, "", "")
    End Sub
#End Region

    Private Sub txtFilial_Click(sender As Object, e As EventArgs) Handles txtFilial.Click
        ' The on-screen numeric keypad writes straight into txtFilial.
        PDV.AbrirTecladoNumerico(False, "Digite o código da filial", txtFilial)
    End Sub

    Private Sub txtForcli_Click(sender As Object, e As EventArgs) Handles txtForcli.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código do cliente", txtForcli)
    End Sub

    ''' <summary>
    ''' Both date boxes share this handler and open the full virtual keyboard.
    ''' </summary>
    Private Sub txtDataI_Click(sender As Object, e As EventArgs) Handles txtDataI.Click, txtDataF.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub frmExtratoCliente_Load(sender As Object, e As EventArgs) Handles Me.Load

        fAtivo = False

        ' Each lookup box gets its service, base, search list, parametrized query and the box that
        ' shows the name; the customer query also brings LimiteCredito.
        txtFilial.Service = glServico : txtFilial.Base = "CRP0001" : txtFilial.ListaPesquisa = "FILIAL" : txtFilial.Sql = "SELECT Codigo, Nome FROM Filial WHERE Codigo = ?" : txtFilial.txtNome = txtNomeFilial
        txtForcli.Service = glServico : txtForcli.Base = "GERAL" : txtForcli.ListaPesquisa = "Forcli" : txtForcli.Sql = "SELECT Codigo, Nome, LimiteCredito FROM Forcli WHERE Codigo = ?" : txtForcli.txtNome = txtNomeForcli

        cmbRecPag.SelectedIndex = 0
        cmbTituloBloqueto.SelectedIndex = 0
        cmbImprimirComprovantePgto.SelectedIndex = 0
        chkSomenteAberto.Checked = True

        ' These settings are read once per form instance from the local SQLite defaults and kept
        ' in form fields.
        fDiasMulta = glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("DiasMulta", dbGeralLite), "**")
        fCarencia = glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("DiasCarenciaJuro", dbGeralLite), "**")
        fVincularComCheque = glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("TitulochkVincularComCheque", dbGeralLite), "**")

        ' Only the end date gets a default, today; the start date stays blank.
        txtDataF.Text = Format(Today, "dd/MM/yyyy")
        lblSaldoLimite.Text = ""

    End Sub

    Private Sub frmExtratoCliente_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Only the first activation: returning from the settlement keeps the cursor where it was.
        If fAtivo Then Exit Sub
        fAtivo = True
        txtForcli.Focus()
        txtForcli.SelecionaTexto()

    End Sub

    Private Sub frmExtratoCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form from any control.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Enter moves on; in the grid it is left to the grid.
        If e.KeyCode = Keys.Enter And Not TypeOf ActiveControl Is DataGridView Then
            e.SuppressKeyPress = True
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub frmExtratoCliente_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed so the next E opens a new statement (default instance).
        Me.Dispose()
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' "Até o Valor": marks the open instalments with interest, oldest due first, until the amount
    ''' typed is reached; the amount is what is to be settled (the last one partly).
    ''' </summary>
    Private Sub cmdAteValor_Click(sender As Object, e As EventArgs) Handles cmdAteValor.Click

        Dim lData As Recordset = New Recordset, lGuid As Guid = NewGuid(), sValor As String, cValor As Decimal, cMarcado As Decimal

        ' Nothing to mark on an empty grid.
        If grd.RowCount = 0 Then Exit Sub
        sValor = InputBox("Valor a liquidar:", "Até o Valor")
        ' A cancelled or non-numeric answer ends here, since InputBox returns an empty string on
        ' Cancel.
        If Not IsNumeric(sValor) Then Exit Sub
        cValor = CDec(sValor)
        If cValor <= 0 Then Exit Sub

        ' Clears every mark of this terminal first, so earlier selections do not add to the new
        ' amount; the empty loop retries until the service reports success.
        While Not ExecuteService("UPDATE ExtratoCC SET Apagar = 0, PgtoComJuro = 0, PgtoSemJuro = 0 WHERE IDterminal = " & glCommander.IDTerminal, "CRP0001", lGuid, False, True)
        End While
        ' Oldest due date first, AutoNumero breaking ties, and only instalments with an open
        ' balance.
        lData.OpenService("SELECT AutoNumero, SaldoParcela FROM ExtratoCC WHERE SaldoParcela > 0 AND IDTerminal = " & glCommander.IDTerminal & " ORDER BY DataVcto, AutoNumero", "ExtratoCC", "CRP0001", False, True, 0)
        ' The row that crosses the amount is still marked, e.g. amount 150 with balances 100 and
        ' 80: both are marked, cMarcado ends at 180.
        While Not lData.EOF And cMarcado < cValor
            lGuid = NewGuid()
            ' Each instalment gets its own Guid and its with-interest flag set to 255, again
            ' retrying until it succeeds.
            While Not ExecuteService("UPDATE ExtratoCC SET PgtoComJuro = 255 WHERE AutoNumero = " & lData.Fields("AutoNumero"), "CRP0001", lGuid, False, True)
            End While
            cMarcado = cMarcado + lData.Fields("SaldoParcela")
            lData.MoveNext()
        End While

        ' fComJuro is set before AtualizaMarcadores is called.
        fComJuro = True
        AtualizaMarcadores()
        ' The total to settle is capped at the typed amount, so in the example it shows 150, not
        ' 180.
        txtTotalLiquidar.Value = Format(Math.Min(cMarcado, cValor), "#,###,##0.00")

    End Sub

    Private Sub cmdImprimirExtrato_Click(sender As Object, e As EventArgs) Handles cmdImprimirExtrato.Click
        If grd.RowCount = 0 Then Exit Sub
        ' Prints the statement text through the fiscal printer object under the title "EXTRATO";
        ' an empty grid prints nothing.
        glFiscal.ecf_ImprimirTexto(MontaTextoExtrato(), "", 0, False, False, "", "EXTRATO", False, "", True)
    End Sub

    ''' <summary>
    ''' The statement as printed: branch header, customer, period, one line per instalment on the grid
    ''' (title/instalment, due date, open balance with interest) and the totals, in 40 columns.
    ''' </summary>
    Public Function MontaTextoExtrato() As String

        Dim sTexto As String, cTotal As Decimal, cJuro As Decimal

        ' Branch name from gltblFilial, fitted to the 40-column width.
        sTexto = glCommander.CFixo(gltblFilial("Nome"), 40, "T") & vbCrLf
        sTexto = sTexto & StrDup(40, "-") & vbCrLf
        sTexto = sTexto & Centralizar("E X T R A T O   D O   C L I E N T E", 40, False) & vbCrLf
        sTexto = sTexto & StrDup(40, "-") & vbCrLf
        ' Code and name are cut to 40 characters so a long name cannot wrap.
        sTexto = sTexto & Strings.Left("Cliente: " & txtForcli.Text & " - " & txtNomeForcli.Text, 40) & vbCrLf
        sTexto = sTexto & "Periodo: " & txtDataI.Text & " a " & txtDataF.Text & vbCrLf
        sTexto = sTexto & "Emissao: " & Format(Now, "dd/MM/yyyy HH:mm") & vbCrLf
        sTexto = sTexto & StrDup(40, "-") & vbCrLf
        ' Column widths 14+12+14 add up to the 40-column line.
        sTexto = sTexto & glCommander.CFixo("Titulo/Parc", 14, "T") & glCommander.CFixo("Vencimento", 12, "T") & glCommander.CFixo("Saldo", 14, "N") & vbCrLf
        For Each lRow As DataGridViewRow In grd.Rows
            sTexto = sTexto & glCommander.CFixo(lRow.Cells("Titulo").Value & "/" & lRow.Cells("Parc").Value, 14, "T") & glCommander.CFixo(Format(lRow.Cells("DataVcto").Value, "dd/MM/yyyy"), 12, "T") &
                     glCommander.CFixo(Format(lRow.Cells("SaldoParcela").Value, "#,##0.00"), 14, "N") & vbCrLf
            ' Totals come from the grid cells, so they cover exactly the rows printed.
            cTotal = cTotal + lRow.Cells("SaldoParcela").Value
            cJuro = cJuro + lRow.Cells("JuroAtraso").Value
        Next
        sTexto = sTexto & StrDup(40, "-") & vbCrLf
        sTexto = sTexto & glCommander.CFixo("Juros/multa incluidos:", 26, "T") & glCommander.CFixo(Format(cJuro, "#,##0.00"), 14, "N") & vbCrLf
        sTexto = sTexto & glCommander.CFixo("Total:", 26, "T") & glCommander.CFixo(Format(cTotal, "#,##0.00"), 14, "N") & vbCrLf
        ' Limit and available lines appear only when the customer has a positive credit limit.
        If CDec(txtLimiteCredito.Value) > 0 Then
            sTexto = sTexto & glCommander.CFixo("Limite de credito:", 26, "T") & glCommander.CFixo(Format(CDec(txtLimiteCredito.Value), "#,##0.00"), 14, "N") & vbCrLf
            sTexto = sTexto & glCommander.CFixo("Disponivel:", 26, "T") & glCommander.CFixo(Format(CDec(txtSaldoLimite.Value), "#,##0.00"), 14, "N") & vbCrLf
        End If
        Return sTexto

    End Function

End Class
