' A dialog that applies a discount or a surcharge either to the current sale or to a tab total
' passed in by the caller. Load picks the base amount and, for discounts, the operator's maximum
' percent. The percent and value fields are kept in step by their LostFocus handlers, and
' VerificaPercentualDesconto checks discounts both there and on save. Saving either returns the
' value through PDV.glComandaDesconto or writes it to the Movimento row, spreads it over the
' items, reloads the sale and refreshes the payment panel. Callers must set pbDesconto and
' pbTotalComanda before the form loads, because Load reads them.
Imports System.Windows.Forms
Imports System.IO.File
Imports System.IO.Directory
Imports System.Threading.Thread
Imports CentralCompumate.Net

Public Class frmAcrescimoDesconto
    ''' <summary>
    ''' True selects discount mode and False selects surcharge mode; Load, validation and save all
    ''' branch on it.
    ''' </summary>
    Public pbDesconto As Boolean = False
    ''' <summary>
    ''' When greater than zero, this becomes the base, and saving only copies the value into
    ''' PDV.glComandaDesconto without touching the database.
    ''' </summary>
    Public pbTotalComanda As Decimal = 0
    ''' <summary>
    ''' Reset in Load and set on the first Activated, so focus is forced to the percent field only
    ''' once.
    ''' </summary>
    Private fAtivo As Boolean
    ''' <summary>
    ''' Highest discount percent the operator may give; a value of zero or less turns the limit
    ''' check off.
    ''' </summary>
    Private fPercentualDescontoPermitido As Double

    Private Sub frmAcrescimoDesconto_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires again whenever the form regains focus, for example after a message box
        ' or the numeric keyboard closes; without this guard, focus would keep jumping back to the
        ' percent field.
        If fAtivo Then Return
        Me.txtPercentual.Focus()
        fAtivo = True
    End Sub

    Private Sub frmAcrescimoDesconto_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The keyboard opened by the field click handlers is closed here, and the form is
        ' disposed, so the instance cannot be shown again.
        PDV.FecharTecladoVirtual()
        Me.Dispose()
    End Sub

    Private Sub frmAcrescimoDesconto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Up and Enter move between controls through PDV only when the active control is not a
        ' TextBoxEx, leaving those keys to the text box itself; Escape closes without saving.
        If e.KeyCode = Keys.Up Then
            If TypeOf Me.ActiveControl Is TextBox.Net.TextBoxEx Then

            Else
                PDV.setPosUp()
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If TypeOf Me.ActiveControl Is TextBox.Net.TextBoxEx Then

            Else
                PDV.setPosDown()
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmAcrescimoDesconto_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim rs As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite()
        Dim strsql = ""

        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor

        lblMensagem.ForeColor = PDV.glCaldaRioCor

        lblBase.ForeColor = PDV.glCaldaRioCorItens
        txtBase.ForeColor = PDV.glCaldaRioCorItens
        lblPercentual.ForeColor = PDV.glCaldaRioCorItens
        txtPercentual.ForeColor = PDV.glCaldaRioCorItens
        lblValor.ForeColor = PDV.glCaldaRioCorItens
        txtValor.ForeColor = PDV.glCaldaRioCorItens

        PDV.SetaCorBotao(Me.cmdSalvar)
        PDV.InverteCorBotao(Me.cmdSalvar)
        PDV.SetaCorBotao(Me.cmdCancelar)
        PDV.InverteCorBotao(Me.cmdCancelar)

        fAtivo = False

        txtBase.Value = 0
        txtPercentual.Value = 0
        txtValor.Value = 0

        If Me.pbDesconto Then
            lblTitulo.Text = "Desconto"
            ' A tab total, when given, overrides the sale's own items as the base.
            If Me.pbTotalComanda > 0 Then
                txtBase.Value = Me.pbTotalComanda
            Else
                ' If the sale's customer allows discounts on promotional prices, the base is the
                ' sum of every item. Otherwise items flagged NaoPermitirDesconto are left out,
                ' unless glUsarValorBrutoParaDesconto is nonzero. The same recordset is reopened,
                ' so the EOF test below reads whichever SUM query ran last.
                rs.Open("SELECT PermiteDescontoPrecoPromocional FROM Forcli WHERE Codigo = " & PDV.glTblMovimento("Forcli") & " AND IFNULL(PermiteDescontoPrecoPromocional,0) > 0", SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
                If Not rs.EOF Then
                    rs.Open("SELECT SUM(TotalItem) AS TotalItem FROM MovimentoItem WHERE ItemControle = '" & PDV.glTblMovimento("Controle").ToString.Replace("'", "''") & "'", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
                Else
                    strsql = "SELECT SUM(TotalItem) AS TotalItem"
                    strsql = strsql & " FROM MovimentoItem"
                    strsql = strsql & " WHERE ItemControle = '" & PDV.glTblMovimento("Controle").ToString.Replace("'", "''") & "'"
                    If PDV.glUsarValorBrutoParaDesconto = 0 Then
                        strsql = strsql & " AND NaoPermitirDesconto = 0"
                    End If
                    rs.Open(strsql, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
                End If
                If Not rs.EOF Then
                    ' SUM over no matching rows yields NULL in SQLite, so the value goes through
                    ' ValNull here.
                    txtBase.Value = PDV.glCommander.ValNull(rs("TotalItem"), "**")
                Else
                    txtBase.Value = 0
                End If
            End If

            ' The default limit is replaced by the operator's record when found; a validated
            ' operator takes precedence over the logged-in one.
            fPercentualDescontoPermitido = PDV.glPercDescontoPadrao

            If PDV.glCodigoOperadorValidado > 0 Then
                rs.Open("SELECT * FROM Operador WHERE Codigo = " & PDV.glCodigoOperadorValidado, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            Else
                rs.Open("SELECT * FROM Operador WHERE Codigo = " & PDV.glCodigoOperador, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            End If

            If Not rs.EOF Then
                ' When character 20 of Permitir equals 1, the limit becomes 99; otherwise a
                ' positive DescontoMaximo replaces the default.
                If Mid(rs("Permitir"), 20, 1) = 1 Then
                    fPercentualDescontoPermitido = 99
                Else
                    If rs("DescontoMaximo") > 0 Then
                        fPercentualDescontoPermitido = rs("DescontoMaximo")
                    End If
                End If
            End If
            ' With neither operator code set, the limit is 99.
            If PDV.glCodigoOperador = 0 And PDV.glCodigoOperadorValidado = 0 Then
                fPercentualDescontoPermitido = 99
            End If

        Else
            lblTitulo.Text = "Acréscimo"
            ' A surcharge is based on TotalItemProdutos, and the value field is enabled so it can
            ' be typed directly.
            txtBase.Value = PDV.glTblMovimento("TotalItemProdutos")
            txtValor.Enabled = True
        End If
    End Sub

    Private Sub txtPercentual_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercentual.LostFocus
        Dim fValor As Decimal

        ' A rejected discount has already cleared the fields, so nothing is computed.
        If Not VerificaPercentualDesconto() Then
            Exit Sub
        End If

        fValor = 0
        If txtPercentual.Text > 0 Then
            ' The value is truncated to cents, not rounded: base 57.35 at 10% gives 5.735, then
            ' Int(573.5)/100 = 5.73.
            fValor = CDec(txtBase.Text) * CDec(txtPercentual.Text) / 100
            fValor = Int(fValor * 100) / 100
        End If

        txtValor.Value = fValor
        ' A computed value locks the value field and moves on to save; a zero percent leaves the
        ' value field open for direct entry.
        If txtValor.Text > 0 Then
            txtValor.Enabled = False
            Me.cmdSalvar.Focus()
        Else
            txtValor.Enabled = True
            txtValor.Focus()
        End If
    End Sub

    Private Sub cmdSalvar_Click(sender As System.Object, e As System.EventArgs) Handles cmdSalvar.Click
        Dim rs As Recordset = New Recordset
        ' At least one of percent or value must be nonzero.
        If txtValor.Text = 0 And txtPercentual.Text = 0 Then
            PDV.MsgBoxNovo("Necessário informar o % ou valor!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtPercentual.Focus()
        Else
            ' The check runs again because either field may have been edited after its LostFocus
            ' ran.
            If Not VerificaPercentualDesconto() Then
                Exit Sub
            End If

            If Me.pbTotalComanda > 0 Then
                PDV.glComandaDesconto = txtValor.Text
                Me.Close()
            Else
                rs.Add("", Nothing, Recordset.TP.Texto)
                If Me.pbDesconto Then
                    rs.Add("ValorDesconto", CDbl(txtValor.Text), Recordset.TP.Decimal_0)
                Else
                    rs.Add("ValorAcrescimo", txtValor.Text, Recordset.TP.Decimal_0)
                End If

                rs.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.Data)
                rs.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.Numero)

                ' rs.Update(False) supplies the clause after "UPDATE Movimento", and the row is
                ' chosen by the sale's Controle with quotes doubled. The totals are then spread
                ' over the items, and the sale is reloaded before the payment panel reads it.
                SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & rs.Update(False) & " WHERE Controle = '" & PDV.glTblMovimento("Controle").ToString.Replace("'", "''") & "'")
                If Me.pbDesconto Then
                    PDV.RatearDesconto(PDV.glTblMovimento("Controle").ToString)
                Else
                    PDV.RatearAcrescimo(PDV.glTblMovimento("Controle").ToString)
                End If
                PDV.LerMovimento("")
                Dim myLayPagamento As LayPagamento = frmFrenteDeCaixaNova.pnPagamento.Controls(0)
                ' The surcharge of the payment condition on the focused payment line is reset to
                ' zero.
                CType(frmFrenteDeCaixaNova.pnPagamento.Controls(0).Controls("pnPagamento").Controls(myLayPagamento.pbPagamentoFocoPosicao), layPagamentoItens).SetAcrescimoCondicaoPgto(0)

                ' The previous change/shortfall and amount due are kept for comparison. If the
                ' sale was exactly settled and the new total leaves a difference, a focused line
                ' that held the whole old total is set to the new one. For example, 100 paid on
                ' one line with a 10 discount becomes 90 on that line.
                Dim OldTroco As Decimal = myLayPagamento.pbTrocoFalta
                Dim OldPgto As Decimal = myLayPagamento.pbTotalAPagar
                myLayPagamento.MostraDados(True)
                If OldTroco = 0 And myLayPagamento.pbTrocoFalta <> 0 Then
                    If OldPgto = CType(frmFrenteDeCaixaNova.pnPagamento.Controls(0).Controls("pnPagamento").Controls(myLayPagamento.pbPagamentoFocoPosicao), layPagamentoItens).GetValor() Then
                        CType(frmFrenteDeCaixaNova.pnPagamento.Controls(0).Controls("pnPagamento").Controls(myLayPagamento.pbPagamentoFocoPosicao), layPagamentoItens).SetValor(myLayPagamento.pbTotalAPagar, True, "")
                        myLayPagamento.MostraDados(True)
                    End If
                End If
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Percent = value / base × 100, rounded to two places with CInt, which rounds half to even.
    ''' Value 1 on base 3 gives 3333.33, which becomes 3333 and then 33.33. A zero value leaves the
    ''' percent as it was.
    ''' </summary>
    Private Sub CalculaPercentualDesconto()
        If txtValor.Text > 0 Then
            If txtBase.Text > 0 Then
                txtPercentual.Value = CInt((100 / txtBase.Text * txtValor.Text) * 100) / 100
            Else
                txtPercentual.Value = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only discounts are checked, so surcharges always pass. On failure both fields return to
    ''' their defaults and the function returns False.
    ''' </summary>
    Private Function VerificaPercentualDesconto() As Boolean
        Dim RetMsg As Boolean = False

        If pbDesconto Then
            If CDbl(txtValor.Text) > CDbl(txtBase.Text) Then
                MsgBox("Valor do desconto não pode ser maior que a base!", vbInformation + vbOKOnly, "Mensagem")
                txtPercentual.SetaPadrao()
                txtValor.SetaPadrao()
                ' The percent field is focused last, so it wins whenever it is enabled.
                If txtValor.Enabled Then
                    txtValor.Focus()
                End If
                If txtPercentual.Enabled Then
                    txtPercentual.Focus()
                End If
                Exit Function
            End If
            ' Text is compared with a Double through implicit conversion; a limit of zero skips
            ' this check.
            If txtPercentual.Text > fPercentualDescontoPermitido And fPercentualDescontoPermitido > 0 Then
                MsgBox("Operador tem permissão para dar somente " & fPercentualDescontoPermitido & " % de desconto.", vbInformation + vbOKOnly, "Mensagem")
                txtPercentual.SetaPadrao()
                txtValor.SetaPadrao()
                txtPercentual.Focus()
                Exit Function
            End If
        End If

        RetMsg = True

        VerificaPercentualDesconto = RetMsg

    End Function

    Private Sub txtValor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.LostFocus
        ' Only recomputes the percent; the limit is enforced later by the percent LostFocus
        ' handler or on save.
        CalculaPercentualDesconto()
    End Sub

    Private Sub cmdSalvar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalvar.GotFocus
        ' Each focus change flips the button colours that Load set, so the button looks
        ' highlighted while it has focus.
        PDV.InverteCorBotao(Me.cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(Me.cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    Private Sub txtBase_Click(sender As Object, e As EventArgs) Handles txtBase.Click
        ' Each field click opens the numeric keyboard bound to that field, with its own prompt.
        PDV.AbrirTecladoNumerico(True, "Digite a base", txtBase)
    End Sub

    Private Sub txtPercentual_Click(sender As Object, e As EventArgs) Handles txtPercentual.Click
        PDV.AbrirTecladoNumerico(True, "Digite o %", txtPercentual)
    End Sub

    Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click
        PDV.AbrirTecladoNumerico(True, "Digite o valor", txtValor)
    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdSalvar_Click_1()

    End Sub
End Class
