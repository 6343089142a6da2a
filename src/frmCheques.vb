Imports CentralDranolix.Net
Imports CentralPix.Net
Imports System.Data.SQLite

''' <summary>
''' Captures one received cheque for the customer passed in pbCodigoForcli. The bank data comes from
''' one of three sources: a magnetic-line reading typed or scanned into the bank box, a bank
''' agreement (convenio), or typing by hand. The line and its check digits are rebuilt each time a
''' bank field loses focus. On F3, or Enter in the line box, the fields are validated and a row is
''' inserted into Cheques; the global glChequeCadastrado is then set and the form closes.
''' </summary>
Public Class frmCheques

    ''' <summary>
    ''' Read once in Load from the "frmChequesObrigatorioEmitente" setting. A stored 0 leaves it
    ''' False, which makes Verifica_Campos and txtCliente_LostFocus insist on a known issuer
    ''' document, or substitute "111.111.111-11". Any other value sets it True and skips those
    ''' steps.
    ''' </summary>
    Dim fEmitenteNaoObrigatorio As Boolean
    ''' <summary>
    ''' fTblCliente holds the last issuer row loaded by SelecionaCliente, ProcuraDocumento or
    ''' ValidaCmc7, and its Situacao and Nome are read right after each load. Its content therefore
    ''' depends on which of those ran last. fTblAuxiliar receives the earlier cheques of the same
    ''' account in ValidaCmc7.
    ''' </summary>
    Dim fTblCliente As New Recordset, fTblForcli As New Recordset, fTblAuxiliar As New Recordset
    Dim fNome As String
    ''' <summary>
    ''' Set by the caller before showing the form. pbCodigoForcli is loaded into txtForcli on first
    ''' activation and saved as CodigoForcli. A pbValor above zero is shown formatted and locks the
    ''' value box; zero or less leaves it editable.
    ''' </summary>
    Public pbCodigoForcli As Long, pbValor As Double
    ''' <summary>
    ''' Guards the one-time setup in the Activated handler, which fires every time the form regains
    ''' focus, for example after frmCliente or a message box closes. Load resets it to False, and
    ''' chkEmitenteIgual ignores changes until it is True.
    ''' </summary>
    Dim fAtivo As Boolean

    Private Sub cmdListaConvenio_Click(sender As System.Object, e As System.EventArgs) Handles cmdListaConvenio.Click
        ProcuraCadastroGeral(txtConvenio, "", "")
    End Sub

    Private Sub frmCheques_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If fAtivo Then
            Exit Sub
        End If

        fAtivo = True

        cmbTipoCheque.SelectedIndex = 0
        TipoDocumento1.SelectedIndex = 1

        txtForcli.Text = pbCodigoForcli
        txtForcli.ProcuraCadastro()

        ' A text of 0 after the lookup means no customer. The form refuses to continue and closes
        ' before any field is filled.
        If txtForcli.Text = 0 Then
            MsgBox("Cliente não informado!", vbInformation, "Mensagem")
            Close()
            Exit Sub
        End If

        ' TipoDocumento 0 on the customer record is treated as a company document: the
        ' 18-character CNPJ mask is applied and RazaoSocial shown. Any other value uses the
        ' 14-character CPF mask and Nome. Changing TipoDocumento1.SelectedIndex also fires its own
        ' handler, which sets the same mask.
        If txtForcli.Tabela("TipoDocumento") = 0 Then 'cnpj
            TipoDocumento1.SelectedIndex = 0
            txtCliente.Mascara = "__.___.___/____-__"
            txtCliente.Value = txtForcli.Tabela("Documento")
            txtNomeCliente.Text = txtForcli.Tabela("RazaoSocial")
        Else
            TipoDocumento1.SelectedIndex = 1
            txtCliente.Mascara = "___.___.___-__"
            txtCliente.Text = txtForcli.Tabela("Documento")
            txtNomeCliente.Text = txtForcli.Tabela("Nome")
        End If

        If pbValor > 0 Then
            ' For example, 1234.5 is shown as "1,234.50", with the separators of the current
            ' culture.
            txtValor.Text = Format(pbValor, "###,###,##0.00")
            txtValor.Enabled = False
        Else
            txtValor.Enabled = True
        End If

        ' Both dates start as today. txtDataVcto_GotFocus later copies the emission date only when
        ' the due box is empty.
        txtData.Text = Today
        txtDataVcto.Text = Today

        txtConvenio.Focus()

    End Sub

    ''' <summary>
    ''' The form disposes itself when closed, so the same instance cannot be shown again.
    ''' </summary>
    Private Sub frmCheques_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    Private Sub frmCheques_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Enter is acted on here only when the active control is not a TextBoxEx; in that case
        ' setPosDown moves the focus.
        If e.KeyCode = Keys.Enter Then
            If TypeOf (Me.ActiveControl) Is TextBox.Net.TextBoxEx Then
            Else
                setPosDown()
            End If
        End If

        ' F3 saves through Gravacao and returns at once, so no other key branch runs. Esc closes
        ' the form. F4 opens the search for the focused TextBoxEx; the issuer box goes through
        ' SelecionaCliente so that its mask and document type come from the chosen record.
        If e.KeyCode = Keys.F3 Then
            Gravacao()
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            Close()
        End If

        If e.KeyCode = Keys.F4 Then
            If TypeOf (Me.ActiveControl) Is TextBox.Net.TextBoxEx Then

                If Me.ActiveControl.Name = txtCliente.Name Then
                    SelecionaCliente()
                Else
                    ProcuraCadastroGeral(Me.ActiveControl, "", "")
                End If

            End If
        End If

    End Sub

    Private Sub frmCheques_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        fAtivo = False

        ' Each lookup box gets the service, base "GERAL", a search-list name and a one-parameter
        ' SQL whose ? takes the typed code. Boxes given a txtNome show the found name there.
        ' txtCliente gets none, because its name is filled by ProcuraDocumento.
        txtConvenio.Service = glServico : txtConvenio.Base = "GERAL" : txtConvenio.ListaPesquisa = "CONVENIOBANCO" : txtConvenio.Sql = "SELECT Codigo, Nome FROM ConvenioBanco WHERE Codigo = ?" : txtConvenio.txtNome = txtNomeConvenio
        txtCliente.Service = glServico : txtCliente.Base = "GERAL" : txtCliente.ListaPesquisa = "Forcli" : txtCliente.Sql = "SELECT Forcli.* FROM Forcli WHERE Forcli.Codigo = ?"
        txtForcli.Service = glServico : txtForcli.Base = "GERAL" : txtForcli.ListaPesquisa = "Forcli" : txtForcli.Sql = "SELECT Forcli.* FROM Forcli WHERE Forcli.Codigo = ?" : txtForcli.txtNome = txtNomeForcli
        txtBancoDestino.Service = glServico : txtBancoDestino.Base = "GERAL" : txtBancoDestino.ListaPesquisa = "PORTADOR" : txtBancoDestino.Sql = "SELECT Codigo, Nome FROM Portador WHERE Codigo = ?" : txtBancoDestino.txtNome = txtNomeBanco

        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "frmChequesObrigatorioEmitente", dbGeralLite), "**") = 0 Then
            fEmitenteNaoObrigatorio = False
        Else
            fEmitenteNaoObrigatorio = True
        End If

    End Sub

    Private Sub txtConvenio_LostFocus(sender As Object, e As EventArgs) Handles txtConvenio.LostFocus

        ' Agreement code "0" means none, so the bank fields are left as typed. An empty or
        ' non-numeric code fails TryParse and loads nothing, but focus still moves to the cheque
        ' number if that box is enabled.
        If txtConvenio.Text <> "0" Then

            Dim tblConveinoBanco As New Recordset
            Dim codigoConvenio As Long

            If Long.TryParse(txtConvenio.Text, codigoConvenio) Then

                ' The agreement supplies bank, agency and account, plus the agency and account
                ' digits, which go into C1 and C2. Cheque number, C3 and compensation are zeroed
                ' for the user to type.
                tblConveinoBanco.OpenService("SELECT Banco, Agencia, Conta, DAgencia, DConta FROM ConvenioBanco WHERE Codigo = " & codigoConvenio.ToString(), "ConvenioBanco", "GERAL", False, True, 0)

                If tblConveinoBanco.EOF = False Then
                    txtBanco.Text = glCommander.ValNull(tblConveinoBanco.Fields("Banco"), "**")
                    txtAgencia.Text = glCommander.ValNull(tblConveinoBanco.Fields("Agencia"), "**")
                    txtConta.Text = glCommander.ValNull(tblConveinoBanco.Fields("Conta"), "**")
                    txtC1.Text = glCommander.ValNull(tblConveinoBanco.Fields("DAgencia"), "**")
                    txtC2.Text = glCommander.ValNull(tblConveinoBanco.Fields("DConta"), "**")
                    txtCheque.Text = 0
                    txtC3.Text = 0
                    txtComp.Text = 0
                End If

            End If

            If txtCheque.Enabled Then
                txtCheque.Focus()
            End If

        End If

        ' Rebuilds the magnetic line after every exit from this box. RETORNACMC7 takes Long and
        ' Double parameters, so an empty or non-numeric field raises a conversion error, as does a
        ' type entry whose first character is not a digit. On Error Resume Next turns that error
        ' into resetting the five bank fields and refocusing the bank box. The same block runs in
        ' the LostFocus handlers of bank, agency, account, cheque and compensation.
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0

    End Sub

    Private Sub TipoDocumento1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipoDocumento1.SelectedIndexChanged
        ' Index 0 selects the CNPJ mask and index 1 the CPF mask; any other index keeps the
        ' current mask.
        If TipoDocumento1.SelectedIndex = 0 Then
            txtCliente.Mascara = "__.___.___/____-__"
        End If
        If TipoDocumento1.SelectedIndex = 1 Then
            txtCliente.Mascara = "___.___.___-__"
        End If
    End Sub

    Private Sub txtCliente_LostFocus(sender As Object, e As EventArgs) Handles txtCliente.LostFocus

        ' A numeric zero means no issuer: the name is cleared and no validation runs.
        If IsNumeric(txtCliente.Text) Then
            If txtCliente.Text = 0 Then
                TxtNomeCliente.SetaPadrao()
                Exit Sub
            End If
        End If

        ' An untouched CPF mask is replaced by the generic document in two cases, both only when
        ' the issuer is mandatory. The first is when a magnetic line is present. The second, in
        ' the next block, is when the "ChequesChequesCliente" setting is 0, even without a line.
        ' ProcuraDocumento then accepts that value without a lookup.
        If txtConsultaCMC7.Text <> "" Then
            If fEmitenteNaoObrigatorio = False Then ' se for a rotina antiga                
                If txtCliente.Text = "___.___.___-__" Then
                    txtCliente.Text = "111.111.111-11"
                End If
            End If
        End If

        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ChequesChequesCliente", dbGeralLite), "**") = 0 Then ' se for a rotina antiga
            If fEmitenteNaoObrigatorio = False Then
                If txtCliente.Text = "___.___.___-__" Then
                    txtCliente.Text = "111.111.111-11"
                End If
            End If
        End If

        ' VerificaCGC_CPF is called with 0 for CNPJ and 1 for CPF, matching TipoDocumento1. When
        ' it returns False, focus stays on the document box and the name is cleared.
        If TipoDocumento1.SelectedIndex = 0 Then
            If VerificaCGC_CPF(0, txtCliente.Text) = False Then
                txtCliente.Focus()
                TxtNomeCliente.SetaPadrao()
                Exit Sub
            End If
        Else
            If VerificaCGC_CPF(1, txtCliente.Text) = False Then
                txtCliente.Focus()
                TxtNomeCliente.SetaPadrao()
                Exit Sub
            End If
        End If

        ' Text equal to the mask means nothing was typed, so only the name is cleared. Otherwise
        ' the document is looked up; if it is absent, the user may register it in frmCliente,
        ' shown modally. Focus then returns here, so this handler runs again on the next exit.
        If txtCliente.Text = txtCliente.Mascara Then
            txtNomeCliente.Text = ""
        Else
            If ProcuraDocumento() = False Then

                If MsgBox("Deseja cadastrar emitente?", vbQuestion + vbYesNo, "Pergunta") = vbYes Then
                    frmCliente.pbFormOrigem = Me
                    frmCliente.pbFormaPgtoConvenio = False
                    frmCliente.pbVerificaCliente = False
                    frmCliente.ShowDialog()
                End If

                txtCliente.Focus()

            Else
                If txtCliente.Text <> "111.111.111-11" Then ' não trata documento genérico
                    ' fTblCliente was just filled by ProcuraDocumento; a Situacao of 1 shows the
                    ' blocked label.
                    If fTblCliente.Fields("Situacao") = 1 Then
                        lblBloqueado.Visible = True
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub cmdListaCliente_Click(sender As System.Object, e As System.EventArgs) Handles cmdListaCliente.Click
        SelecionaCliente()
    End Sub

    ''' <summary>
    ''' The mask is removed first so the search can put a plain customer code in the box. That code
    ''' loads the Forcli row, and the row's document then replaces the code in the box, under the
    ''' mask chosen from the document's length. ProcuraDocumento then fills the name. An empty,
    ''' non-numeric or unknown code reverts to CPF, clears the name and refocuses the box.
    ''' </summary>
    Private Sub SelecionaCliente()

        txtCliente.Mascara = ""

        ProcuraCadastroGeral(txtCliente, "", "")

        If Len(txtCliente.Text) = 0 Then
            TipoDocumento1.SelectedIndex = 1
            TxtNomeCliente.SetaPadrao()
            txtCliente.Focus()
            Exit Sub
        End If

        Dim codigoCliente As Long

        If Not Long.TryParse(txtCliente.Text, codigoCliente) Then
            TipoDocumento1.SelectedIndex = 1
            TxtNomeCliente.SetaPadrao()
            txtCliente.Focus()
            Exit Sub
        End If

        fTblCliente.OpenService("SELECT * FROM Forcli WHERE Codigo = " & codigoCliente.ToString(), "Forcli", "GERAL", False, True, 0)

        If fTblCliente.EOF = False Then

            ' A record whose document has no digits cannot serve as issuer, so it is rejected
            ' before the mask changes.
            If Trim(glCommander.SoNumeros(fTblCliente.Fields("Documento"), "")) = "" Then
                MsgBox("Cliente / Fornecedor sem Documento Informado.", vbCritical, "Mensagem")
                TipoDocumento1.SelectedIndex = 1
                txtNomeCliente.Text = ""
                txtCliente.Focus()
                Exit Sub
            End If

            ' Length 18 matches a formatted CNPJ such as the mask "__.___.___/____-__". Any other
            ' length, including the 14 characters of a formatted CPF, is treated as CPF.
            If Len(fTblCliente.Fields("Documento")) = 18 Then 'cnpj
                TipoDocumento1.SelectedIndex = 0
                txtCliente.Mascara = "__.___.___/____-__"
            Else
                TipoDocumento1.SelectedIndex = 1
                txtCliente.Mascara = "___.___.___-__"
            End If

            txtCliente.Text = fTblCliente.Fields("Documento")

        Else

            TipoDocumento1.SelectedIndex = 1
            TxtNomeCliente.SetaPadrao()
            txtCliente.Focus()
            Exit Sub

        End If

        ' Reloads fTblCliente by document, from the table chosen by the setting, and shows the
        ' issuer name.
        ProcuraDocumento()

        txtCliente.Focus()

    End Sub

    Private Sub cmdListaBanco_Click(sender As System.Object, e As System.EventArgs) Handles cmdListaBanco.Click
        ProcuraCadastroGeral(txtBancoDestino, "", "")
    End Sub

    Private Sub txtDataVcto_GotFocus(sender As Object, e As EventArgs) Handles txtDataVcto.GotFocus
        ' Only an empty due date, meaning text equal to its mask, is prefilled from the emission
        ' date, so a typed due date survives refocusing.
        If txtDataVcto.Text = txtDataVcto.Mascara Then
            txtDataVcto.Text = txtData.Text
        End If
    End Sub

    Private Sub txtBanco_LostFocus(sender As Object, e As EventArgs) Handles txtBanco.LostFocus
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0
    End Sub

    Private Sub txtBanco_TextChanged(sender As Object, e As EventArgs) Handles txtBanco.TextChanged
        ' The bank box also takes a raw magnetic-line reading. Once it holds 30 or more
        ' characters, the first 30 are split 8/10/12 and wrapped as " <8<10>12:", which gives 35
        ' characters in the same layout RETORNACMC7 returns. Within that line, positions 3–5 are
        ' the bank and 6–9 the agency.
        If Len(txtBanco.Text) >= 30 Then
            Dim C7 As String
            C7 = " "
            C7 = C7 & "<" 'inicio
            C7 = C7 & Mid(txtBanco.Text, 1, 8)
            C7 = C7 & "<" 'Fim primeira parte
            C7 = C7 & Mid(txtBanco.Text, 9, 10)
            C7 = C7 & ">" 'Fim segunda parte
            C7 = C7 & Mid(txtBanco.Text, 19, 12)
            C7 = C7 & ":" 'fim da formula
            ' An invalid reading clears every bank field and the line. A valid one has already
            ' been spread over the fields inside ValidaCmc7, so c123 can compute C1–C3. ValidaCmc7
            ' setting txtBanco to three digits re-enters this handler, but below 30 characters it
            ' does nothing.
            If ValidaCmc7(C7) = False Then
                LimpaCh()
            Else
                c123()
            End If
            DoEvents()
        End If
    End Sub

    Private Sub txtAgencia_LostFocus(sender As Object, e As EventArgs) Handles txtAgencia.LostFocus
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0
    End Sub

    Private Sub txtConta_LostFocus(sender As Object, e As EventArgs) Handles txtConta.LostFocus
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0
    End Sub

    Private Sub txtCheque_LostFocus(sender As Object, e As EventArgs) Handles txtCheque.LostFocus
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0
    End Sub

    Private Sub txtComp_LostFocus(sender As Object, e As EventArgs) Handles txtComp.LostFocus
        On Error Resume Next
        txtConsultaCMC7.Text = RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1)))
        If Err.Number > 0 Then
            txtBanco.SetaPadrao()
            txtAgencia.SetaPadrao()
            txtConta.SetaPadrao()
            txtCheque.SetaPadrao()
            txtComp.SetaPadrao()
            txtBanco.Focus()
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Builds the 35-character line from its parts: bank padded to 3 digits, agency to 4, account
    ''' to 10, cheque to 6, compensation to 3, plus the type code. The layout is " &lt;bank agency
    ''' DV1&lt;comp cheque type&gt;DV2 account DV3:". A working line with zeros in the DV places is
    ''' built first so the digit groups can be cut out by position. The type is appended as given,
    ''' so the positions assume a single digit.
    ''' </summary>
    Function RETORNACMC7(ByVal byBanco As Long, ByVal byAgencia As Long, ByVal byConta As Double, ByVal byNrCheque As Long, ByVal byCamaraCompesacao As Long, ByVal byTipificacao As Long) As String
        Dim I As Integer, J As Long, L As Long, M As Long, N As Long
        Dim byTipoCheque As String, cmc As String, cmc1 As String, cmc2 As String, cmc3 As String
        Dim strBanco As String, strAgencia As String, strConta As String, strNrCheque As String, strCamara As String
        Dim DV1 As String, DV2 As String, DV3 As String

        strBanco = Format(byBanco, "000")
        strAgencia = Format(byAgencia, "0000")
        strConta = Format(byConta, "0000000000")
        strNrCheque = Format(byNrCheque, "000000")
        strCamara = Format(byCamaraCompesacao, "000")
        byTipoCheque = byTipificacao

        'Esta é a estrutura do Cmc7
        'Banco
        'Agencia
        'DV1
        'Comp
        'Nr do Cheque
        'Codigo tipificacao
        'DV2
        'Conta
        'DV3

        cmc = "<" & strBanco & strAgencia & "0" & "<" & strCamara & strNrCheque & byTipoCheque & ">" & "0" & strConta & "0" & ":"

        'Calcula DV1

        cmc1 = Mid(cmc, 11, 3) & Mid(cmc, 14, 6) & Mid(cmc, 20, 1)

        ' DV1 covers compensation, cheque number and type, which are positions 11–20 of the
        ' working line, ten digits in all. Odd positions weigh 1 and even positions 2. A two-digit
        ' product counts as the sum of its digits, and the check digit is 10 minus the total mod
        ' 10, with 10 becoming 0.
        J = 0
        M = 0
        For I = 1 To Len(cmc1)
            If I Mod 2 = 0 Then
                N = 2
            Else
                N = 1
            End If
            L = 0
            If IsNumeric(Mid(cmc1, I, 1)) Then
                J = Mid(cmc1, I, 1) * N
                ' Takes the sum of the product's digits, first character plus last; for example 14
                ' gives 1+4 = 5. The largest product is 9·2 = 18.
                If J > 9 Then
                    L = CLng(Mid(CStr(J), 1, 1)) + CLng(Mid(CStr(J), Len(CStr(J)), 1))
                Else
                    L = J
                End If
                M = M + L
            End If

        Next I

        ' Example: compensation 1, cheque 1 and type 5 give "0010000015". The products are
        ' 0,0,1,0,0,0,0,0,1 and 10, which counts as 1, so the sum is 3 and DV1 = 10 − 3 = 7.
        N = 10 - (M Mod 10)
        If N = 10 Then
            N = 0
        End If

        DV1 = N


        'Calcula DV2

        cmc2 = Mid(cmc, 2, 7)

        ' DV2 covers bank and agency, positions 2–8, with the weights reversed: odd positions 2,
        ' even positions 1. Example: bank 1 and agency 1234 give "0011234". The products are
        ' 0,0,2,1,4,3,8, the sum is 18, and DV2 = 10 − 8 = 2.
        J = 0
        M = 0
        For I = 1 To Len(cmc2)
            If I Mod 2 = 0 Then
                N = 1
            Else
                N = 2
            End If
            L = 0
            If IsNumeric(Mid(cmc2, I, 1)) Then
                J = CLng(Mid(cmc2, I, 1)) * N
                If J > 9 Then
                    L = CLng(Mid(CStr(J), 1, 1)) + CLng(Mid(CStr(J), Len(CStr(J)), 1))
                Else
                    L = J
                End If
                M = M + L
            End If

        Next I

        N = 10 - (M Mod 10)
        If N = 10 Then
            N = 0
        End If

        DV2 = N

        'Calcula DV3

        cmc3 = Mid(cmc, 23, 10)

        ' DV3 covers the 10-digit account with DV1's weights. Example: account 12345 gives
        ' "0000012345". The last five products are 2,2,6,4 and 10, which counts as 1, so the sum
        ' is 15 and DV3 = 5.
        J = 0
        M = 0
        For I = 1 To Len(cmc3)
            If I Mod 2 = 0 Then
                N = 2
            Else
                N = 1
            End If
            L = 0
            If IsNumeric(Mid(cmc3, I, 1)) Then
                J = Mid(cmc3, I, 1) * N
                If J > 9 Then
                    L = CLng(Mid(CStr(J), 1, 1)) + CLng(Mid(CStr(J), Len(CStr(J)), 1))
                Else
                    L = J
                End If
                M = M + L
            End If

        Next I

        N = 10 - (M Mod 10)
        If N = 10 Then
            N = 0
        End If

        DV3 = N

        ' The leading space keeps positions aligned with the line built in txtBanco_TextChanged,
        ' and callers compare Mid(…, 2, 34) of both.
        Return " " & "<" & strBanco & strAgencia & DV1 & "<" & strCamara & strNrCheque & byTipoCheque & ">" & DV2 & strConta & DV3 & ":"

    End Function

    ''' <summary>
    ''' Looks up the typed issuer document in Forcli when the "ChequesChequesCliente" setting is 0,
    ''' and otherwise in ChequesCliente. The row is left in fTblCliente and its Nome goes to the
    ''' name box. Returns False when the text has no digits, or when no row matches, after a
    ''' message. Returns True on a match, or for "111.111.111-11", which skips the lookup. Only the
    ''' Forcli branch also resets the document box on a miss.
    ''' </summary>
    Function ProcuraDocumento() As Boolean

        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ChequesChequesCliente", dbGeralLite), "**") = 0 Then ' se for a rotina antiga

            If Trim(glCommander.SoNumeros(txtCliente.Text, "")) = "" Then
                Return False
            End If

            If txtCliente.Text <> "111.111.111-11" Then 'desconsidera documento genérico

                fTblCliente.OpenService("SELECT * FROM Forcli WHERE Documento = '" & Replace(txtCliente.Text, "'", "''") & "'", "Forcli", "GERAL", False, True, 0)
                If fTblCliente.EOF = True Then
                    MsgBox("Registro inexistente", vbInformation, "Mensagem")
                    TxtNomeCliente.Text = ""
                    ProcuraDocumento = False
                    txtCliente.SetaPadrao()
                    txtCliente.Focus()
                Else
                    TxtNomeCliente.Text = fTblCliente.Fields("Nome")
                    Return True
                End If

            Else
                Return True
            End If

        Else

            If Trim(glCommander.SoNumeros(txtCliente.Text, "")) = "" Then
                Return False
            End If

            If txtCliente.Text <> "111.111.111-11" Then 'desconsidera documento genérico

                fTblCliente.OpenService("SELECT * FROM ChequesCliente WHERE Documento = '" & Replace(txtCliente.Text, "'", "''") & "'", "ChequesCliente", "GERAL", False, True, 0)

                If fTblCliente.EOF = True Then
                    MsgBox("Registro inexistente", vbInformation, "Mensagem")
                    TxtNomeCliente.Text = ""
                    ProcuraDocumento = False
                    txtCliente.Focus()
                Else
                    txtNomeCliente.Text = fTblCliente.Fields("Nome")
                    Return True
                End If

            Else

                Return True

            End If

        End If

    End Function

    ''' <summary>
    ''' Fills C1 from compensation + bank + agency (3+3+4 digits), C2 from the 10-digit account and
    ''' C3 from the 6-digit cheque number. Verifica_Campos recomputes the same three with the same
    ''' padding and rejects any mismatch. CDbl raises on a non-numeric field; from
    ''' txtBanco_TextChanged the fields have already passed ValidaCmc7's numeric checks.
    ''' </summary>
    Sub c123()
        txtC1.Text = CalculaC123(Format(CDbl(txtComp.Text), "000") & Format(CDbl(txtBanco.Text), "000") & Format(CDbl(txtAgencia.Text), "0000"))
        txtC2.Text = CalculaC123(Format(CDbl(txtConta.Text), "0000000000"))
        txtC3.Text = CalculaC123(Format(CDbl(txtCheque.Text), "000000"))
    End Sub

    ''' <summary>
    ''' Checks a 35-character line in the layout built by txtBanco_TextChanged and, if it passes,
    ''' spreads it over the bank fields. Every failure shows a message, refocuses the bank box and
    ''' returns False; success returns True. The checks run in order: reject "?", require digits for
    ''' bank, agency, cheque and account, require the separators at positions 2, 11, 22 and 35,
    ''' require an exact match with the line recomputed from the parsed fields, then reject a cheque
    ''' already in Cheques.
    ''' </summary>
    Function ValidaCmc7(ByVal bySerial As String) As Boolean

        Dim tblCheques As New Recordset
        Dim strSQL As String = ""
        Dim tipoCheque, strConsultaCMC7, CMC7validado As String

        ValidaCmc7 = False

        strConsultaCMC7 = Mid(bySerial, 2, 34)

        ' The reading is shown in the line box even when it is later rejected.
        txtConsultaCMC7.Text = " " & strConsultaCMC7

        If InStr(1, strConsultaCMC7, "?") > 0 Then
            MsgBox("Problema na leitura do cheque. Caracter inválido. Passe novamente.", vbInformation, "Mensagem")
            If txtBanco.Enabled Then
                txtBanco.Focus()
            End If
            Exit Function
        End If

        If bySerial <> "" Then

            If IsNumeric(Mid(bySerial, 3, 3)) = False Then
                MsgBox("Problema na leitura do cheque. Passe novamente.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            If IsNumeric(Mid(bySerial, 6, 4)) = False Then
                MsgBox("Problema na leitura do cheque. Passe novamente.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            If IsNumeric(Mid(bySerial, 15, 6)) = False Then
                MsgBox("Problema na leitura do cheque. Passe novamente.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            If IsNumeric(Mid(bySerial, 24, 10)) = False Then
                MsgBox("Problema na leitura do cheque. Passe novamente.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            If Mid(bySerial, 2, 1) <> "<" Or Mid(bySerial, 11, 1) <> "<" Or Mid(bySerial, 22, 1) <> ">" Or Mid(bySerial, 35, 1) <> ":" Then
                MsgBox("Problema na leitura do cheque. Passe novamente.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            ' Positions in the line: bank 3–5, agency 6–9, compensation 12–14, cheque 15–20, type
            ' 21, account 24–33. Positions 10, 23 and 34 hold DV1, DV2 and DV3; they are not
            ' copied, but are checked through the recomputation below.
            txtBanco.Text = Mid(bySerial, 3, 3)
            txtAgencia.Text = Mid(bySerial, 6, 4)
            txtConta.Text = Mid(bySerial, 24, 10)
            txtCheque.Text = Mid(bySerial, 15, 6)
            txtComp.Text = Mid(bySerial, 12, 3)
            tipoCheque = Mid(bySerial, 21, 1)

            ' Type digits 5, 8 and 9 select entries 0, 1 and 2. Any other digit leaves the current
            ' selection, and the recomputed line then carries that entry's first character, so the
            ' comparison below fails unless the two agree.
            If tipoCheque = "5" Then
                cmbTipoCheque.SelectedIndex = 0
            End If

            If tipoCheque = "8" Then
                cmbTipoCheque.SelectedIndex = 1
            End If

            If tipoCheque = "9" Then
                cmbTipoCheque.SelectedIndex = 2
            End If

            ' Recomputing from the parsed parts reproduces the scanned check digits only if the
            ' reading is consistent. For example, a misread agency digit changes DV2, and the line
            ' is rejected.
            CMC7validado = Mid(RETORNACMC7(txtBanco.Text, txtAgencia.Text, txtConta.Text, txtCheque.Text, txtComp.Text, CLng(Mid(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1, 1))), 2, 34)

            If strConsultaCMC7 <> CMC7validado Then
                MsgBox("Problema na leitura do cheque. Digitos verificadores não conferem.", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            strSQL = "Select * from Cheques where Banco = " & txtBanco.Text & " and Agencia = " & txtAgencia.Text & " and conta = " & txtConta.Text & " and cheque = " & txtCheque.Text

            tblCheques.OpenService(strSQL, "Cheques", "GERAL", False, True, 0)

            If tblCheques.EOF = False Then
                MsgBox("Cheque já cadastrado", vbInformation, "Mensagem")
                If txtBanco.Enabled Then
                    txtBanco.Focus()
                End If
                Exit Function
            End If

            ' An earlier cheque from the same bank, agency and account supplies the issuer
            ' document. Its length, 18 for CNPJ, sets the document type before the text is
            ' written. The issuer table chosen by "ChequesChequesCliente" then supplies the name
            ' and the blocked flag. When several cheques match, the first row returned is used.
            strSQL = "select documento from cheques where banco = " & txtBanco.Text & " and conta = " & txtConta.Text & " and agencia = " & txtAgencia.Text

            fTblAuxiliar.OpenService(strSQL, "cheques", "GERAL", False, True, 0)

            If fTblAuxiliar.EOF = False Then

                If Len(fTblAuxiliar.Fields("Documento")) = 18 Then
                    TipoDocumento1.SelectedIndex = 0
                Else
                    TipoDocumento1.SelectedIndex = 1
                End If

                DoEvents()

                txtCliente.Text = fTblAuxiliar.Fields("Documento")

                'checa se é cliente novo ...
                If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "ChequesChequesCliente", dbGeralLite), "**") = 0 Then ' se for a rotina antiga
                    fTblCliente.OpenService("Select top 1 * from Forcli where Documento = '" & Replace(txtCliente.Text, "'", "''") & "'", "Forcli", "GERAL", False, True, 0)
                Else
                    fTblCliente.OpenService("Select * from ChequesCliente where Documento = '" & Replace(txtCliente.Text, "'", "''") & "'", "ChequesCliente", "GERAL", False, True, 0)
                End If

                If fTblCliente.EOF = False Then 'achou

                    If fTblCliente.Fields("Situacao") = 1 Then
                        lblBloqueado.Visible = True
                    End If

                    txtNomeCliente.Text = fTblCliente.Fields("Nome")

                End If

                ' A "frmChequesFocoValor" setting of "1" sends focus to the value; anything else
                ' sends it to the issuer. This happens whether or not an earlier cheque was found.
                If BuscaEntradaPadraoSQLite(glCommander, "frmChequesFocoValor", dbGeralLite) = "1" Then ' era cheque em branco
                    txtValor.Focus()
                Else
                    txtCliente.Focus()
                End If

            Else

                If BuscaEntradaPadraoSQLite(glCommander, "frmChequesFocoValor", dbGeralLite) = "1" Then ' era cheque em branco
                    txtValor.Focus()
                Else
                    txtCliente.Focus()
                End If

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Computes a modulo-11 digit. Non-digits are removed, and the digits are weighted from the
    ''' rightmost with 2, 3, … 9 and then 2 again. The sum is taken mod 11; a remainder of 0 or 1
    ''' gives 0, and any other remainder r gives 11 − r. Example "1234": 4·2 + 3·3 + 2·4 + 1·5 = 30,
    ''' 30 mod 11 = 8, so the digit is 3. An empty input gives 0, and the digit is returned as text.
    ''' </summary>
    Function CalculaC123(ByVal Numero As String) As String
        Dim I As Integer
        Dim K As Integer
        Dim N As Integer
        Dim M As Integer
        Dim R As String
        'Chama o sub que vai retirar os caracter nao numerico
        Numero = glCommander.SoNumeros(Numero, "")
        N = Len(Numero)
        R = Mid$(Numero, 1, N)
        M = 2
        For I = Len(R) To 1 Step -1
            K = K + (Mid$(R, I, 1) * M)
            M = M + 1
            If M = 10 Then
                M = 2
            End If
        Next
        I = K Mod 11
        If I = 0 Or I = 1 Then
            I = 0
        Else
            I = 11 - I
        End If
        CalculaC123 = I
    End Function

    ''' <summary>
    ''' Resets every field that a magnetic line fills, including C1–C3, and sets the type back to
    ''' entry 0, so a rejected reading leaves no partial data.
    ''' </summary>
    Sub LimpaCh()
        txtBanco.SetaPadrao()
        txtAgencia.SetaPadrao()
        txtConta.SetaPadrao()
        txtCheque.SetaPadrao()
        txtComp.SetaPadrao()
        cmbTipoCheque.SelectedIndex = 0
        txtConsultaCMC7.SetaPadrao()
        txtC1.SetaPadrao()
        txtC2.SetaPadrao()
        txtC3.SetaPadrao()
    End Sub

    ''' <summary>
    ''' Returns True only after a successful insert. If the insert fails, the user may retry it with
    ''' the same Guid, or cancel, which returns False with the form still open.
    ''' </summary>
    Function Gravacao() As Boolean

        Dim tblCheque As New Recordset

        ' The customer name is captured before Verifica_Campos and written back before the columns
        ' are built, so Nome carries the text shown when saving started.
        fNome = txtNomeForcli.Text

        Gravacao = False

        If Verifica_Campos() = False Then
            Exit Function
        Else

            txtNomeForcli.Text = fNome

            ' Columns are collected with Add and passed to glCommander.AtribuirDataOperador.
            ' Insert then produces the text appended to "INSERT INTO Cheques".
            tblCheque.Add("", Nothing, 0)
            tblCheque.Add("Controle", "@Controle", 1)
            tblCheque.Add("RecPag", 0, 1)
            tblCheque.Add("Filial", glTblPDVTerminal("Filial"), 0)
            tblCheque.Add("Documento", txtCliente.Text, 2)
            tblCheque.Add("NomeEmitente", txtNomeCliente.Text, 2)
            tblCheque.Add("Banco", txtBanco.Text, 1)
            tblCheque.Add("Agencia", txtAgencia.Text, 1)
            tblCheque.Add("Conta", txtConta.Text, 1)
            tblCheque.Add("Cheque", txtCheque.Text, 1)
            tblCheque.Add("Comp", txtComp.Text, 1)
            ' The stored type is the first character of the selected entry, the same character
            ' RETORNACMC7 uses.
            tblCheque.Add("TipoCheque", Microsoft.VisualBasic.Left(cmbTipoCheque.Items(cmbTipoCheque.SelectedIndex), 1), 1)
            tblCheque.Add("DataVcto", txtDataVcto.Text, 3)
            tblCheque.Add("Observacao", "", 2)
            tblCheque.Add("DataVctoOriginal", txtDataVcto.Text, 3)
            tblCheque.Add("Data", txtData.Text, 3)
            tblCheque.Add("Valor", txtValor.Text, 0)
            tblCheque.Add("CodigoForcli", pbCodigoForcli, 0)
            tblCheque.Add("Nome", txtNomeForcli.Text, 2)
            tblCheque.Add("Lote", txtLote.Text, 1)
            tblCheque.Add("BancoDestino", txtBancoDestino.Text, 1)
            tblCheque.Add("Serie", txtSerie.Text, 2)
            ' The line is cut to its full length of 35 characters, and two spaces are appended.
            tblCheque.Add("CMC7", Mid(txtConsultaCMC7.Text, 1, 35) & "  ", 2)
            tblCheque.Add("Convenio", txtConvenio.Text, 1)

            glCommander.AtribuirDataOperador(tblCheque)
            Dim chequeGuid As Guid = Guid.NewGuid

            ' A result of 0 or less from ExecuteServiceID counts as failure. The loop repeats the
            ' identical statement until it succeeds or the user picks Cancel, which leaves
            ' Gravacao False.
            Do While (ExecuteServiceID("INSERT INTO Cheques " & tblCheque.Insert(False), "GERAL", chequeGuid, False, True)) <= 0
                If MsgBox("Falha ao gravar o cheque. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Function

            Loop

            'cheque cadastrado
            Gravacao = True
            ' The global is set before Close; FormClosed then disposes the form.
            glChequeCadastrado = True
            Me.Close()

        End If

    End Function

    ''' <summary>
    ''' Stops at the first failing check, which has already shown its message or focused its field.
    ''' The checks run in order: each box's own Verifica, emission date not after due date, issuer
    ''' lookup when the issuer is mandatory, duplicate cheque by bank, agency, account and number,
    ''' then C1, C2 and C3 against CalculaC123 over the same padded fields c123 uses. Returns True
    ''' only when all pass.
    ''' </summary>
    Function Verifica_Campos() As Boolean

        Dim tblCheques As New Recordset
        Dim tmpCmc7 As String


        Verifica_Campos = False

        If txtBanco.Verifica = False Then Exit Function
        If txtAgencia.Verifica = False Then Exit Function
        If txtConta.Verifica = False Then Exit Function
        If txtCheque.Verifica = False Then Exit Function

        If txtValor.Verifica = False Then Exit Function

        If txtData.Verifica = False Then Exit Function

        If txtDataVcto.Verifica = False Then Exit Function

        ' Dates are compared only when both parse. Equal emission and due dates are accepted.
        If IsDate(txtDataVcto.Text) AndAlso IsDate(txtData.Text) Then
            If CDate(txtData.Text) > CDate(txtDataVcto.Text) Then
                MsgBox("Data de Vcto não pode ser menor que a Data de Emissão!", vbCritical, "Mensagem")
                txtDataVcto.Focus()
                Exit Function
            End If
        End If

        tmpCmc7 = Mid(txtConsultaCMC7.Text, 1, 35)

        If fEmitenteNaoObrigatorio = False Then ' se for a rotina antiga
            If ProcuraDocumento() = False Then
                MsgBox("Cliente / Fornecedor não encontrado.", vbInformation, "Mensagem")
                txtCliente.Focus()
                Exit Function
            End If
        End If

        tblCheques.OpenService("SELECT * FROM Cheques WHERE Banco = " & txtBanco.Text & " and Agencia = " & txtAgencia.Text & " and conta = " & txtConta.Text & " and cheque = " & txtCheque.Text, "Cheques", "GERAL", False, True, 0)

        If tblCheques.EOF = False Then ' achou

            MsgBox("Cheque já cadastrado", vbInformation, "Mensagem")
            If txtBanco.Enabled Then
                txtBanco.Focus()
            End If
            Exit Function

        Else

            ' For a scanned cheque, c123 already filled C1–C3 with the computed values, so these
            ' checks fail only for hand-typed or edited digits.
            If txtC1.Text <> CalculaC123(Format(CDbl(txtComp.Text), "000") & Format(CDbl(txtBanco.Text), "000") & Format(CDbl(txtAgencia.Text), "0000")) Then
                MsgBox("Comp, Agência ou Banco não validado pelo digito C1. Verifique.", vbInformation, "Mensagem")
                txtC1.Focus()
                Exit Function
            End If

            If txtC2.Text <> CalculaC123(Format(CDbl(txtConta.Text), "0000000000")) Then
                MsgBox("Conta não validada pelo digito C2. Bancos como Bradesco, Banco do Brasil e outros usam prefixos nas contas bancárias para identificar o tipo de conta. EX: 705, 701, 775... Verifique a conta!", vbInformation, "Mensagem")
                txtC2.Focus()
                Exit Function
            End If

            If txtC3.Text <> CalculaC123(Format(CDbl(txtCheque.Text), "000000")) Then
                MsgBox("Número do cheque não validado pelo digito C3. Verifique!", vbInformation, "Mensagem")
                txtC3.Focus()
                Exit Function
            End If

            Verifica_Campos = True

        End If

    End Function

    ''' <summary>
    ''' Checking the box copies the customer's document and name into the issuer fields, exactly as
    ''' first activation does, and locks them. Unchecking only re-enables the fields and keeps the
    ''' copied values.
    ''' </summary>
    Private Sub chkEmitenteIgual_CheckedChanged(sender As Object, e As EventArgs) Handles chkEmitenteIgual.CheckedChanged

        If Not fAtivo Then
            Exit Sub
        End If

        If chkEmitenteIgual.Checked Then

            lblCliente.Enabled = False
            TipoDocumento1.Enabled = False
            txtCliente.Enabled = False
            cmdListaCliente.Enabled = False
            TxtNomeCliente.Enabled = False

            If txtForcli.Tabela("TipoDocumento") = 0 Then 'cnpj
                TipoDocumento1.SelectedIndex = 0
                txtCliente.Mascara = "__.___.___/____-__"
                txtCliente.Value = txtForcli.Tabela("Documento")
                txtNomeCliente.Text = txtForcli.Tabela("RazaoSocial")
            Else
                TipoDocumento1.SelectedIndex = 1
                txtCliente.Mascara = "___.___.___-__"
                txtCliente.Text = txtForcli.Tabela("Documento")
                txtNomeCliente.Text = txtForcli.Tabela("Nome")
            End If

        Else

            lblCliente.Enabled = True
            TipoDocumento1.Enabled = True
            txtCliente.Enabled = True
            cmdListaCliente.Enabled = True
            TxtNomeCliente.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Enter in the line box saves through Gravacao, as F3 does, after the user answers Yes to the
    ''' confirmation. Answering No keeps focus in the line box.
    ''' </summary>
    Private Sub txtConsultaCMC7_KeyDown(sender As Object, e As KeyEventArgs) Handles txtConsultaCMC7.KeyDown
        If e.KeyCode = Keys.Enter Then
            If MsgBox("Confirma Dados ?", vbQuestion + vbYesNo, "Pergunta") = vbNo Then
                txtConsultaCMC7.Focus()
                Exit Sub
            End If

            Gravacao()

        End If
    End Sub

End Class
