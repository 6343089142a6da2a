' Records a cash supply or cash withdrawal for the terminal, either as a new entry or as an edit
' of an existing row in Autenticacao. The caller sets pbTipo (1 is supply, any other value is
' withdrawal) and may set pbControle. An empty pbControle means a new entry, which is sent to
' glFiscal.ecf_Numerario and then inserted under a fresh GUID. A non-empty pbControle makes Load
' fill the fields from the stored row, and Gravacao then updates that row without printing. Load
' runs the access gates and layout first, Activated sets the title once, and both Salvar and F3
' end in Gravacao.
Imports CentralCompumate.Net
Public Class frmESNumerario
    ''' <summary>
    ''' Lets Activated set the title and prompt for the value only on the first activation, not
    ''' every time the form regains focus.
    ''' </summary>
    Dim fAtivo As Boolean
    Public pbTipo As Long = 0 ' 1=Suprimento ou 2= Sangria
    ''' <summary>
    ''' Controle key of the Autenticacao row being edited; empty means a new entry.
    ''' </summary>
    Public pbControle As String = ""

    Private Sub frmESNumerario_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Not fAtivo Then
            fAtivo = True
            If pbTipo = 1 Then       'SUPRIMENTO
                lblTitulo.Text = "SUPRIMENTO"
            Else
                lblTitulo.Text = "SANGRIA"        'SANGRIA
            End If

            ' Only new entries prompt for the value, because an edited row gets its value from
            ' Load.
            If pbControle = "" Then
                SolicitarValor()
            End If

        End If
    End Sub

    Private Sub frmESNumerario_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FecharTecladoVirtual()
        Dispose()

    End Sub

    Private Sub frmESNumerario_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter inside a TextBoxEx is left to that control; from any other control it moves
            ' focus on through setPosDown.
            If TypeOf Me.ActiveControl Is TextBox.Net.TextBoxEx Then
            Else
                setPosDown()
            End If
        End If
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F3 is the keyboard equivalent of the Salvar button.
        If e.KeyCode = Keys.F3 Then Gravacao()

        ' The P key opens the other form only when focus is outside the description box, so typing
        ' a P there is not captured, and only when the branch's UF is "SC".
        If (e.KeyCode = Keys.P) And Me.ActiveControl IsNot txtDescricao And (gltblFilial("UF") = "SC") Then
            Dim frmPAFNFce As New PAFNFce.frmPAFNFce
            frmPAFNFce.pbURL = glCommander.URL
            frmPAFNFce.pbCodOperador = glCodigoOperador
            frmPAFNFce.pbNomeOperador = glNomeOperador
            frmPAFNFce.pbCodTerminal = glCodigoTerminal
            frmPAFNFce.ShowDialog()
        End If

    End Sub


    Private Sub frmESNumerario_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim rsTabela As New SQLiteData.RecordsetSQLite
        Dim rsOperador As SQLiteData.RecordsetSQLite

        fAtivo = 0
        txtDescricao.MaxLength = 189

        ' When this block is enabled and the last cash conference was printed today, the form
        ' closes before any other setup.
        If glBloquearCaixaAoImprimirConferencia > 0 Then
            If IsDate(glPDVConferenciaCaixaDataUltimaImpressao) Then
                If CDate(glPDVConferenciaCaixaDataUltimaImpressao) = Today Then
                    MsgBox("Fechamento do caixa já realizado.", MsgBoxStyle.Exclamation, "Atenção")
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If

        If glCodigoOperador > 0 Then
            rsOperador = New SQLiteData.RecordsetSQLite
            rsOperador.Open("SELECT Permitir FROM Operador WHERE Codigo = " & glCodigoOperador, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            If Not rsOperador.EOF Then
                ' A "0" in the 40th character of the operator's Permitir column demands a
                ' password; if LogPedirSenha returns False the form closes.
                If (Mid(rsOperador("PERMITIR"), 40, 1) = "0") Then
                    'ct_caldario_frmESNumerario_0020	;Pede senha para Suprimento / Sangria
                    If Not LogPedirSenha("SUPRIMENTO/SANGRIA", "Senha para SUPRIMENTO/SANGRIA", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If
        End If

        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        lblMensagem.ForeColor = glCaldaRioCor

        lblValor.ForeColor = glCaldaRioCorItens
        lblDescricao.ForeColor = glCaldaRioCorItens
        txtValor.ForeColor = glCaldaRioCorItens
        txtDescricao.ForeColor = glCaldaRioCorItens

        cmbTipoSangriaSuprimento.ForeColor = glCaldaRioCorItens     '#2518

        SetaCorBotao(cmdSalvar)
        InverteCorBotao(cmdSalvar)
        SetaCorBotao(cmdCancelar)
        InverteCorBotao(cmdCancelar)

        ' The setting is a semicolon-separated list, so "A;B" yields two combo items; the height
        ' of 222 makes room for the combo and its label.
        If Not glTipoSangriaSuprimento = "" Then
            Dim aTipos() As String = Split(Trim(glTipoSangriaSuprimento), ";")
            Me.Height = 222
            cmbTipoSangriaSuprimento.DataSource = aTipos
            cmbTipoSangriaSuprimento.Visible = True
            Label1.Visible = True
        End If

        ' Rearranges the layout to make room for date and time: value moves to the description's
        ' slot, description moves to the combo's slot, combo and label drop by one combo height
        ' plus 2, and the form grows by the date field's height plus 5.
        If glPermitirAlterarSuprimentoESangria = 1 Then        'SMART-118
            lblData.Visible = True
            txtData.Visible = True
            txtHora.Visible = True

            lblValor.Top = lblDescricao.Top
            txtValor.Top = txtDescricao.Top
            cmdContadorCedulas.Top = txtValor.Top

            lblDescricao.Top = Label1.Top
            txtDescricao.Top = cmbTipoSangriaSuprimento.Top

            Label1.Top = Label1.Top + cmbTipoSangriaSuprimento.Height + 2
            cmbTipoSangriaSuprimento.Top = cmbTipoSangriaSuprimento.Top + cmbTipoSangriaSuprimento.Height + 2

            Me.Height = Me.Height + txtData.Height + 5

        End If
        If Not pbControle = "" Then
            ' Single quotes in the key are doubled so they stay inside the SQL string literal.
            rsTabela.Open("SELECT Data, Hora, Valor, Descricao, Tipo, Indice FROM Autenticacao WHERE Controle = '" & Replace(pbControle, "'", "''") & "'", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)
            If Not rsTabela.EOF Then
                txtData.Text = rsTabela("Data")
                txtHora.Text = Format(rsTabela("Hora"), "HH:mm")
                txtValor.Text = Format(rsTabela("Valor"), "#,##0.00")
                ' The stored Indice replaces the caller's pbTipo, so the title set later in
                ' Activated matches the row.
                pbTipo = rsTabela("Indice")
                If pbTipo = 1 Then
                    ' Descricao is saved as title, space, text (see Gravacao). Mid from 12 drops
                    ' "SUPRIMENTO " (11 chars), and Mid from 9 drops "SANGRIA " (8 chars).
                    txtDescricao.Text = Mid(rsTabela("Descricao"), 12)
                Else
                    txtDescricao.Text = Mid(rsTabela("Descricao"), 9)
                End If
                cmbTipoSangriaSuprimento.Text = rsTabela("Tipo")
            End If
        Else
            ' New entries default to the current date and time.
            txtData.Text = Date.Now.Date
            txtHora.Text = Date.Now.ToShortTimeString
        End If
    End Sub
    ''' <summary>
    ''' Validates the input, optionally prints through the fiscal device, inserts or updates the
    ''' Autenticacao row, may open the drawer, then closes the form.
    ''' </summary>
    Private Sub Gravacao()
        Dim lNumCupomFiscal As String = ""
        Dim iResp As Integer
        Dim bOk As Boolean
        Dim bSemComprovante As Boolean

        If txtValor.Text > 50000 Then

            ' The loop repeats until the user presses OK, so Cancel cannot dismiss it; nothing is
            ' saved and focus returns to the value.
            Do While MsgBoxNovo("Valor superior ao permitido!", "Atenção", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) <> Windows.Forms.DialogResult.OK
            Loop
            txtValor.Focus()

        Else

            If Not txtValor.Verifica() Then Exit Sub

            ' A withdrawal may not exceed the day's "Operacao" total plus
            ' glCaixaValorMaximoNegativar. With a total of 300 and an allowance of 100, a
            ' withdrawal of 450 is refused and 400 is accepted.
            If (pbTipo = 2) And (Not glCaixaValorMaximoNegativar = 0) Then
                'se estiver sendo efetuada uma sangria e a variável glCaixaValorMaximoNegativar estiver preenchica, então verifica se o valor da sangria não excede o valor
                'disponível para sangria no sistema

                FechamentoCaixaTempCarrega(Today, "", Today, "", glTblPDVTerminal("Codigo"), 0, False)
                If CDec(txtValor.Text) > (FechamentoCaixaTempTotal("Operacao") + glCaixaValorMaximoNegativar) Then
                    'se o valor da sangria exceder o valor disponível no caixa, então exibe mensagem e quebra o processo de gravação da sangria

                    Do While MsgBoxNovo("Valor superior ao valor em caixa!", "Atenção", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) <> Windows.Forms.DialogResult.OK
                    Loop
                    txtValor.Focus()
                    Exit Sub

                End If
            End If

            ' When date and time are hidden, they are overwritten with the current moment, so the
            ' device and the save both get the present timestamp.
            If txtData.Visible Then
                If txtData.Text = "__/__/____" Or txtData.Text = "" Then
                    MsgBoxNovo("Necessário informar data!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
                    txtData.Focus()
                    Exit Sub
                End If
            Else
                txtData.Text = Date.Now.Date
            End If
            If txtHora.Visible Then

                If Not IsDate(txtHora.Text) Then
                    MsgBoxNovo("Hora inválida!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
                    txtHora.Focus()
                    Exit Sub
                End If
                If txtHora.Text = "__:__" Or txtHora.Text = "" Then
                    MsgBoxNovo("Necessário informar hora!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
                    txtHora.Focus()
                    Exit Sub
                End If
            Else
                txtHora.Text = Date.Now.ToShortTimeString
            End If


            bSemComprovante = False
            ' A null setting becomes "**", which does not equal 1, so the receipt is kept unless
            ' the setting is exactly 1.
            If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVSuprimentoSangriaSemComprovante", SQLiteFunctions.dbGeralLite), "**") = 1 Then
                bSemComprovante = True
            End If

            'Impressão ---------------------------
            If pbControle = "" Then
                ' The wording changes because no receipt is printed when bSemComprovante is set.
                If bSemComprovante = True Then
                    iResp = MsgBox("Confirma dados?", vbQuestion + vbYesNo, "Mensagem")
                Else
                    iResp = MsgBox("Confirmar impressão?", vbQuestion + vbYesNo, "Mensagem")
                End If
            End If

            ' Edits skip the confirmation and go straight to saving.
            If Not pbControle = "" Or iResp = vbYes Then

                ' Joins description and type for the fiscal device only, e.g. "Troco" and "Banco"
                ' give "Troco - Banco"; the saved Descricao and Tipo columns stay separate.
                lNumCupomFiscal = txtDescricao.Text

                If Not cmbTipoSangriaSuprimento.Text = "" Then
                    If Not lNumCupomFiscal = "" Then lNumCupomFiscal = lNumCupomFiscal & " - "
                    lNumCupomFiscal = lNumCupomFiscal & Trim(cmbTipoSangriaSuprimento.Text)
                End If

                If pbControle = "" Then
                    ' Only new entries reach the fiscal device. If it returns False, nothing is
                    ' saved and the form stays open.
                    bOk = glFiscal.ecf_Numerario((pbTipo), txtValor.Text, lNumCupomFiscal, txtData.Text & " " & txtHora.Text, bSemComprovante)
                End If
                If Not pbControle = "" Or bOk = True Then
                    Dim rsTabela As New Recordset
                    Dim vGUID As Guid
                    vGUID = System.Guid.NewGuid()

                    rsTabela.Add("", Nothing)
                    rsTabela.Add("Filial", glTblPDVTerminal("Filial"))

                    ' With both fields hidden, the current date and time are stored; otherwise
                    ' Hora stores the date text joined to the time text.
                    If Not txtData.Visible And Not txtHora.Visible Then
                        rsTabela.Add("Data", Date.Today, Recordset.TP.TP_DT)
                        rsTabela.Add("Hora", Date.Now, Recordset.TP.TP_DT)
                    Else
                        rsTabela.Add("Data", txtData.Text, Recordset.TP.TP_DT)
                        rsTabela.Add("Hora", txtData.Text & " " & txtHora.Text, Recordset.TP.TP_DT)
                    End If
                    rsTabela.Add("Valor", CDbl(txtValor.Text))
                    rsTabela.Add("Indice", pbTipo, Recordset.TP.TP_TEXT)
                    ' Prefixing the title is what lets Load strip it back off by position.
                    rsTabela.Add("Descricao", Trim(lblTitulo.Text & " " & txtDescricao.Text), Recordset.TP.TP_TEXT)
                    rsTabela.Add("Terminal", glTblPDVTerminal("Codigo"))
                    rsTabela.Add("Tipo", cmbTipoSangriaSuprimento.Text, Recordset.TP.TP_TEXT)
                    rsTabela.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.TP_DT)
                    rsTabela.Add("OperadorAlt", glCodigoOperador, Recordset.TP.TP_LONG)

                    'CT 351 - MÓDULO WHATSAPP (FASE 1)
                    If pbControle = "" Then
                        ' The new GUID becomes the key that later edits pass in as pbControle.
                        rsTabela.Add("Controle", vGUID.ToString, Recordset.TP.TP_TEXT)
                        dbCupomLite.Execute("INSERT INTO Autenticacao " & rsTabela.Insert(False))

                    Else
                        ' On edit, StatusSincronizacao is written as NULL. Controle is not added
                        ' to the field list, so the row keeps its key.
                        rsTabela.Add("StatusSincronizacao", "NULL", Recordset.TP.TP_LONG)
                        dbCupomLite.Execute("UPDATE Autenticacao " & rsTabela.Update(False) & " WHERE Controle = '" & Replace(pbControle, "'", "''") & "'")

                    End If

                    ' The drawer opens only after a successful save, and only when the setting is
                    ' 1.
                    If glAbrirGavetaSuprimentoSangria = 1 Then
                        glFiscal.ecf_AbrirGaveta(False)
                    End If
                    Me.Close()

                End If
            End If
        End If
    End Sub
    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Gravacao()
    End Sub

    Private Sub txtValor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValor.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The total is cleared before the dialog so an earlier count is not reused; a zero
            ' result leaves the value unchanged.
            glContadorCedulasTotal = 0
            frmFechamentoCXCedulas.ShowDialog()
            If glContadorCedulasTotal <> 0 Then
                txtValor.Value = glContadorCedulasTotal
            End If
        End If
    End Sub

    Private Sub cmdContadorCedulas_Click(sender As Object, e As EventArgs) Handles cmdContadorCedulas.Click
        ' Same counting flow as F4 in the value field.
        glContadorCedulasTotal = 0
        frmFechamentoCXCedulas.ShowDialog()
        If glContadorCedulasTotal <> 0 Then
            txtValor.Value = glContadorCedulasTotal
        End If

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        ' Load applies SetaCorBotao and then one inversion; each gain or loss of focus flips the
        ' colours again, so the gain/loss pair always restores them.
        InverteCorBotao(cmdSalvar)

    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        InverteCorBotao(cmdSalvar)

    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click
        SolicitarValor()
    End Sub

    ''' <summary>
    ''' Runs only when glTemMonitorCliente is set. It closes any virtual keyboard before showing the
    ''' numeric keypad, and a non-numeric result leaves the value unchanged.
    ''' </summary>
    Public Sub SolicitarValor()
        If Not glTemMonitorCliente Then Exit Sub
        FecharTecladoVirtual()

        Dim fxt As New frmTecladoNumerico(True, "Digite o valor", False)
        Call fxt.ShowDialog()
        If IsNumeric(fxt.pbTela) Then
            txtValor.Value = fxt.pbTela
        End If
    End Sub

    Private Sub txtHora_Click(sender As Object, e As EventArgs) Handles txtHora.Click
        ' The text fields open the virtual keyboard, and FormClosed shuts it again.
        AbrirTecladoVirtual()
    End Sub

    Private Sub txtData_Click(sender As Object, e As EventArgs) Handles txtData.Click
        AbrirTecladoVirtual()
    End Sub

    Private Sub txtDescricao_Click(sender As Object, e As EventArgs) Handles txtDescricao.Click
        AbrirTecladoVirtual()
    End Sub
End Class
