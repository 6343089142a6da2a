' Customer register screen of the sale point. A customer is looked up by code in the back office
' through txtCodigo and shown by MostraDados. Fields take input only after F2 (new) or F5
' (change), which set fTipo to "N" or "A". Every handler shares three fields: fTipo (empty means
' browsing), fCodigo (the customer shown) and fCodigoAnt (the customer ESC returns to). Gravar
' validates the entry, writes to the back office service and then to the local SQLite base, and
' shows the record again. AtribuirCodigoCliente is separate: it checks a code in the local base
' and writes it onto the open sale's Movimento row.
Imports System.Windows.Forms

Imports CentralCompumate.Net
Imports CentralCompumate.Net.clsCentralCompumate

Imports CentralNFe.Net
Imports CentralNFe.Services

Imports System.Windows.Forms.Control

Imports System.Xml.Serialization
Imports RestSharp
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Web
Imports System.Net.Mail
Imports CentralPix.Net
Imports System.Net.NetworkInformation
Imports System.ComponentModel.DataAnnotations

Partial Public Class frmCliente
    Inherits System.Windows.Forms.Form

    Private Sub txtDocumento_GotFocus(sender As Object, e As EventArgs) Handles txtDocumento.GotFocus

        ' The mask is applied again on entry, so it matches the document type before typing
        ' starts.
        VerificaDocumento()

    End Sub

    ''' <summary>
    ''' Picks txtDocumento's mask from the first character of the type combo's text: "1" gets 14
    ''' digit places, "2" gets 11, and "3" gets no mask. Each branch writes only when the mask
    ''' differs, so a value already typed under the right mask is left alone. Any other first
    ''' character changes nothing.
    ''' </summary>
    Private Sub VerificaDocumento()

        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = "1" Then

            If txtDocumento.Mascara <> "__.___.___/____-__" Then

                txtDocumento.Mascara = "__.___.___/____-__"

            End If

        End If

        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = "2" Then

            If txtDocumento.Mascara <> "___.___.___-__" Then

                txtDocumento.Mascara = "___.___.___-__"

            End If

        End If
        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = "3" Then

            If txtDocumento.Mascara <> "" Then

                ' This runs only when a mask is being dropped. The text is cleared so no masked
                ' punctuation stays behind. The length is capped at 18, which is the full width of
                ' the 14-digit mask with its separators (2+1+3+1+3+1+4+1+2).
                txtDocumento.Mascara = ""

                txtDocumento.Text = ""

                txtDocumento.MaxLength = 18

            End If

        End If

    End Sub

    Private Sub frmCliente_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated

        ' fAtivo limits this to the first activation. Returning from a dialog such as help does
        ' not refocus the code field or run F2 again.
        If fAtivo = False Then

            fAtivo = True

            txtCodigo.Focus()

            If pbFormOrigem Is Nothing = False Then

                'Chama o formulário iniciado com alguma informação que está aberta
                ProcessaEvento(113)

            End If

        End If

    End Sub

    Private Sub frmCliente_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Para tecnologia de teclado virtual é necessário fechar o formulário do teclado. Se o mesmo não for
        'fechado não será possível iniciar mais o formulário bem antes do sistema operacional ser reiniciado
        'O formulário para de funcionar quando está aberta e é apresentada uma mensagem de erro
        PDV.FecharTecladoVirtual()

        Me.Dispose()

    End Sub

    Private Sub frmCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        fAtivo = False

        lblTitulo.BackColor = glCaldaRioCor

        ' The customer is read from the back office, where the register is kept; city and
        ' country come from the local copy of the carga.
        txtCodigo.Service = glServico
        txtCodigo.Base = "GERAL"
        txtCodigo.ListaPesquisa = "Forcli"
        txtCodigo.Sql = "SELECT Forcli.* FROM Forcli WHERE Forcli.Codigo = ?"

        txtCidade.SQLite = True
        txtCidade.ListaPesquisa = "cidade"
        txtCidade.Base = SQLiteFunctions.dbGeralLite.NetConnectionString
        txtCidade.Sql = "SELECT Codigo, Nome, UF FROM Cidade WHERE Codigo = ?"
        txtCidade.txtNome = txtNomeCidade

        txtPais.SQLite = True
        txtPais.ListaPesquisa = "livpaises"
        txtPais.Base = SQLiteFunctions.dbGeralLite.NetConnectionString
        txtPais.Sql = "SELECT Codigo, Nome FROM LivPaises WHERE Codigo = ?"
        txtPais.txtNome = txtNomePais

        ' Limpar runs last because it calls txtPais.ProcuraCadastro, which needs the country
        ' lookup configured above.
        Limpar()

    End Sub

    Private Sub frmCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' Only these seven keys are taken. Marking them handled keeps the focused control from
            ' acting on them as well. The Keys value is passed on as its integer key code.
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.Escape
                e.Handled = True
                ProcessaEvento(e.KeyCode)
        End Select
    End Sub

    ''' <summary>
    ''' The form's key dispatcher (key codes, as frmMotivo.ProcessaEvento): F1 help, F2 new, F3 save,
    ''' F4 list of the field, F5 change, F6 Cresce Vendas, ESC undo or leave. Activated sends 113
    ''' (F2) when another form opened this one.
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer)

        Select Case KeyCode
            Case Keys.F1
                Dim frmTeclado As New frmTeclasAtalho(Me.Name)
                frmTeclado.ShowDialog()

            Case Keys.F2
                ' Limpar sets fCodigo and the code field to 0 before fTipo becomes "N", so Gravar
                ' will fetch a new code.
                Limpar()
                fTipo = "N"
                Habilitar(True)
                txtNome.Focus()

            Case Keys.F3
                ' In browse mode fTipo is empty, so F3 does nothing.
                If fTipo <> "" Then Gravar()

            Case Keys.F4
                ' F4 opens the lookup list of whichever TextBoxEx has focus. When that is the code
                ' field, the chosen customer is shown at once.
                If TypeOf ActiveControl Is TextBox.Net.TextBoxEx Then
                    PDV.ProcuraCadastroGeral(CType(ActiveControl, TextBox.Net.TextBoxEx), "", "")
                    If ActiveControl Is txtCodigo Then MostraDados()
                End If

            Case Keys.F5
                ' Changing needs a loaded customer; fCodigo is 0 after Limpar.
                If fCodigo > 0 Then
                    fTipo = "A"
                    Habilitar(True)
                    txtNome.Focus()
                End If

            Case Keys.F6
                ' The customer's points and balance at Cresce Vendas, asked with the customer's document.
                If glCresceVendasHabilitado And glCommander.SoNumeros(txtDocumento.Text, "") <> "" Then
                    glCresceVendasDocumento = txtDocumento.Text
                    Call New CresceVendas().Processa(CresceVendas.Tipo.ConsultarUsuario)
                End If

            Case Keys.Escape
                ' Undo a new or changed record; with nothing being edited, leave.
                If fTipo <> "" Then
                    ' Limpar clears fTipo, then the previous customer is reloaded from fCodigoAnt.
                    ' If that was 0, MostraDados returns early and the form stays empty.
                    Limpar()
                    txtCodigo.Text = fCodigoAnt
                    MostraDados()
                Else
                    Me.Close()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Puts the customer on the current sale; frmOutrosDados calls it on the default instance with
    ''' (txtCliente.Text, 0) and stops when it returns False. byOpcao is 0 at its only caller.
    ''' </summary>
    Public Function AtribuirCodigoCliente(ByVal byCodigo As String, ByVal byOpcao As Integer) As Boolean

        Dim lTbl As New RecordsetSQLite

        ' Val turns empty or non-numeric text into 0, which clears the customer from the sale
        ' instead of looking one up. For example, "12" reads code 12 from the local Forcli.
        If Val(byCodigo) > 0 Then
            lTbl.Open("SELECT Codigo, Documento, BloquearVenda, Inativo FROM Forcli WHERE Codigo = " & Val(byCodigo), SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            If lTbl.EOF Then
                MsgBox("Cliente não cadastrado!", MsgBoxStyle.Exclamation, "Mensagem")
                Return False
            End If
            ' A value of 1 in either flag refuses the customer, and the sale keeps whatever
            ' customer it had.
            If glCommander.ValNull(lTbl("BloquearVenda"), "**") = 1 Or glCommander.ValNull(lTbl("Inativo"), "**") = 1 Then
                MsgBox("Cliente bloqueado ou inativo!", MsgBoxStyle.Exclamation, "Mensagem")
                Return False
            End If
            ' The globals are set before the sale row is touched, so they hold the customer even
            ' when no sale is open.
            glMovimentoForcli = lTbl("Codigo")
            glMovimentoForcliDocumento = glCommander.ValNull(lTbl("Documento"), "")
        Else
            glMovimentoForcli = 0
            glMovimentoForcliDocumento = ""
        End If

        ' The Movimento row is rewritten only while a sale is in progress and has a current row.
        ' Otherwise only the globals change.
        If glEmVenda = True And glTblMovimento.EOF = False Then
            Dim lRs As New Recordset
            lRs.Add("", Nothing, Recordset.TP.PROGRAMA)
            lRs.Add("Forcli", glMovimentoForcli, Recordset.TP.NUMERO)
            lRs.Add("DocumentoECF", glMovimentoForcliDocumento, Recordset.TP.STRING)
            lRs.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.DATAHORA)
            lRs.Add("OperadorAlt", glCodigoOperador, Recordset.TP.NUMERO)
            ' The update is keyed by the Controle of the current row in glTblMovimento and stamps
            ' who changed it and when.
            SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lRs.Update(False) & "WHERE Controle = '" & glTblMovimento("Controle").ToString & "'")
            ' Discounts follow the customer, as when the document is typed at the sale screen.
            GravaDescontos(False)
            LerMovimento("")
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the form to browse mode with no customer. fTipo becomes empty, fCodigo 0, every
    ''' field its default, the country code 1058 (looked up so its name shows), the type combo index
    ''' 1, and the fields are disabled.
    ''' </summary>
    Private Sub Limpar()
        fTipo = ""
        fCodigo = 0
        txtCodigo.Text = 0
        For Each vpCampo In {txtNome, txtRazaoSocial, txtRG, txtIE, txtEndereco, txtNumeroEndereco, txtBairro, txtUF, txtFone, txtNomeCidade}
            vpCampo.Text = ""
        Next
        txtCidade.Text = 0
        txtPais.Text = 1058
        txtPais.ProcuraCadastro()
        txtCEP.SetaPadrao()
        txtDataNasc.SetaPadrao()
        txtOBS.Text = ""
        cmbTipoDocumento.SelectedIndex = 1
        ' Setting SelectedIndex to the index it already has raises no SelectedIndexChanged, so the
        ' mask is applied explicitly. It must come before the document's SetaPadrao.
        VerificaDocumento()
        txtDocumento.SetaPadrao()
        cmbClassificacaoIcms.SelectedIndex = 1
        Habilitar(False)
    End Sub

    ''' <summary>The fields take input only while a record is new (F2) or being changed (F5).</summary>
    Private Sub Habilitar(ByVal byHabilitar As Boolean)
        gbDados.Enabled = byHabilitar
        txtNome.Enabled = byHabilitar
        txtRazaoSocial.Enabled = byHabilitar
        ' The code field and its list button work the other way round, so another customer cannot
        ' be picked while a record is being edited.
        txtCodigo.Enabled = Not byHabilitar
        cmdLista.Enabled = Not byHabilitar
    End Sub

    ''' <summary>Shows the customer of txtCodigo, read from the back office.</summary>
    Private Sub MostraDados()

        Dim lRow As DataRow

        ' Code 0 means no customer, so nothing is read and the form is left as it is.
        If txtCodigo.Value = 0 Then Exit Sub
        txtCodigo.ProcuraCadastro()
        If Not txtCodigo.Existe Then
            MsgBox("Cliente não cadastrado!", MsgBoxStyle.Exclamation, "Mensagem")
            ' Limpar also puts the code back to 0 after an unknown code.
            Limpar()
            Exit Sub
        End If
        Habilitar(False)
        lRow = txtCodigo.Tabela
        ' Clearing fTipo and updating fCodigoAnt makes this the customer ESC returns to.
        fTipo = ""
        fCodigo = lRow("Codigo")
        fCodigoAnt = fCodigo
        txtNome.Text = glCommander.ValNull(lRow("Nome"), "")
        txtRazaoSocial.Text = glCommander.ValNull(lRow("RazaoSocial"), "")
        ' Gravar saves TipoDocumento as the combo's SelectedIndex, so the stored number maps
        ' straight back to the combo.
        cmbTipoDocumento.SelectedIndex = glCommander.ValNull(lRow("TipoDocumento"), "**")
        ' The mask is set before the stored document is written, so the value fits the right mask.
        VerificaDocumento()
        txtDocumento.Value = glCommander.ValNull(lRow("Documento"), "")
        txtRG.Text = glCommander.ValNull(lRow("RG"), "")
        txtIE.Text = glCommander.ValNull(lRow("IE"), "")
        txtCEP.Value = glCommander.ValNull(lRow("CEP"), "")
        txtEndereco.Text = glCommander.ValNull(lRow("Endereco"), "")
        txtNumeroEndereco.Text = glCommander.ValNull(lRow("NumeroEndereco"), "")
        txtBairro.Text = glCommander.ValNull(lRow("Bairro"), "")
        txtCidade.Text = glCommander.ValNull(lRow("CodigoCidade"), "**")
        ' The city and country codes are looked up after being set, so their names fill in.
        txtCidade.ProcuraCadastro()
        txtUF.Text = glCommander.ValNull(lRow("UF"), "")
        txtPais.Text = glCommander.ValNull(lRow("CodPais"), "**")
        txtPais.ProcuraCadastro()
        txtFone.Text = glCommander.ValNull(lRow("Fone"), "")
        cmbClassificacaoIcms.SelectedIndex = glCommander.ValNull(lRow("ClassificacaoICMS"), "**")
        txtOBS.Text = glCommander.ValNull(lRow("Observacoes"), "")
        ' A birth date is shown only when the stored value is a date; otherwise the field gets its
        ' default.
        If IsDate(lRow("DataNasc")) Then txtDataNasc.Value = Format(lRow("DataNasc"), "dd/MM/yyyy") Else txtDataNasc.SetaPadrao()

    End Sub

    ''' <summary>
    ''' Saves the customer on the back office (GERAL Forcli, and ForcliAux for a new one) and on the
    ''' local base, so the sale finds it before the next carga.
    ''' </summary>
    Public Function Gravar() As Boolean

        Dim lRs As New Recordset, lTbl As New Recordset
        Dim lDocumento As String = ""

        ' The name is the only field that is required.
        If Trim(txtNome.Text) = "" Then
            MsgBox("Informe o nome do cliente!", MsgBoxStyle.Exclamation, "Mensagem")
            txtNome.Focus()
            Return False
        End If

        ' CNPJ (1) and CPF (2) must pass their check digits (the check tells the operator); CEI (3) is free.
        If glCommander.SoNumeros(txtDocumento.Text, "") <> "" Then lDocumento = txtDocumento.Text
        If cmbTipoDocumento.SelectedIndex < 2 Then
            ' Indexes 0 and 1 go through VerificaCGC_CPF with lDocumento, even when it is empty.
            If Not VerificaCGC_CPF(cmbTipoDocumento.SelectedIndex, lDocumento) Then
                txtDocumento.Focus()
                Return False
            End If
        End If

        ' The back office is required. With no connection, nothing is saved locally either.
        If Not VerificaConexaoONLINE() Then
            MsgBox("Não foi possível se conectar com o servidor.", MsgBoxStyle.Information, "Atenção")
            Return False
        End If

        If fTipo = "N" Then
            ' The new code is the back office's highest code plus one. For example, if the highest
            ' is 250, the new customer gets 251. An empty table gives 1 through ISNULL.
            If Not OpenService(lTbl, "SELECT ISNULL(MAX(Codigo), 0) + 1 AS Codigo FROM Forcli", "Forcli", "GERAL", False, True, 0) Then Return False
            fCodigo = lTbl("Codigo")
        End If

        lRs.Add("", Nothing, Recordset.TP.tpAutomatico)
        ' Codigo is added only for a new record, so an update never changes the key.
        If fTipo = "N" Then lRs.Add("Codigo", fCodigo, Recordset.TP.tpNumero)
        lRs.Add("Nome", Trim(txtNome.Text), Recordset.TP.tpTexto)
        ' An empty company name is saved as the name.
        lRs.Add("RazaoSocial", If(Trim(txtRazaoSocial.Text) = "", Trim(txtNome.Text), Trim(txtRazaoSocial.Text)), Recordset.TP.tpTexto)
        lRs.Add("TipoDocumento", cmbTipoDocumento.SelectedIndex, Recordset.TP.tpNumero)
        lRs.Add("Documento", lDocumento, Recordset.TP.tpTexto)
        lRs.Add("RG", txtRG.Text, Recordset.TP.tpTexto)
        lRs.Add("IE", txtIE.Text, Recordset.TP.tpTexto)
        lRs.Add("CEP", glCommander.SoNumeros(txtCEP.Text, ""), Recordset.TP.tpTexto)
        lRs.Add("Endereco", txtEndereco.Text, Recordset.TP.tpTexto)
        lRs.Add("NumeroEndereco", txtNumeroEndereco.Text, Recordset.TP.tpTexto)
        lRs.Add("Bairro", txtBairro.Text, Recordset.TP.tpTexto)
        lRs.Add("CodigoCidade", txtCidade.Value, Recordset.TP.tpNumero)
        lRs.Add("Cidade", txtNomeCidade.Text, Recordset.TP.tpTexto)
        lRs.Add("UF", txtUF.Text, Recordset.TP.tpTexto)
        lRs.Add("CodPais", txtPais.Value, Recordset.TP.tpNumero)
        lRs.Add("Fone", txtFone.Text, Recordset.TP.tpTexto)
        ' Math.Max turns -1 (nothing selected) into 0.
        lRs.Add("ClassificacaoICMS", Math.Max(cmbClassificacaoIcms.SelectedIndex, 0), Recordset.TP.tpNumero)
        lRs.Add("Observacoes", txtOBS.Text, Recordset.TP.tpTexto)
        ' A text that is not a date saves DataNasc as Nothing.
        lRs.Add("DataNasc", If(IsDate(txtDataNasc.Text), txtDataNasc.Text, Nothing), Recordset.TP.tpData)

        If fTipo = "N" Then
            ' The Forcli insert must succeed before anything else runs. The ForcliAux result is
            ' not checked, and the local copy gets the same columns afterwards.
            If Not ExecuteService("INSERT INTO Forcli " & lRs.Insert(False), "GERAL", Guid.NewGuid, False, True) Then Return False
            ExecuteService("INSERT INTO ForcliAux (Forcli) VALUES (" & fCodigo & ")", "GERAL", Guid.NewGuid, False, True)
            SQLiteFunctions.dbGeralLite.Execute("INSERT INTO Forcli " & lRs.Insert(False))
        Else
            ' The local base is updated only after the back office accepted the change.
            If Not ExecuteService("UPDATE Forcli " & lRs.Update(False) & " WHERE Codigo = " & fCodigo, "GERAL", Guid.NewGuid, False, True) Then Return False
            SQLiteFunctions.dbGeralLite.Execute("UPDATE Forcli " & lRs.Update(False) & " WHERE Codigo = " & fCodigo)
        End If

        txtCodigo.Text = fCodigo
        ' MostraDados re-reads the record from the back office and returns the form to browse
        ' mode.
        MostraDados()
        Return True

    End Function

    Private Sub txtCodigo_LostFocus(sender As Object, e As EventArgs) Handles txtCodigo.LostFocus
        ' Reads only in browse mode and only when the code changed, so leaving the field on the
        ' shown customer does not read it again.
        If fTipo = "" And txtCodigo.Value <> fCodigo Then MostraDados()
    End Sub

    ''' <summary>Enter in Código shows that customer, as leaving the field does.</summary>
    Private Sub txtCodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        If e.KeyCode = Keys.Enter Then txtCodigo_LostFocus(sender, e)
    End Sub

    Private Sub txtCodigo_GotFocus(sender As Object, e As EventArgs) Handles txtCodigo.GotFocus
        txtCodigo.SelecionaTexto()
    End Sub

    ''' <summary>The fields without SimularEnter move on with Enter here.</summary>
    Private Sub txtNome_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNome.KeyDown, txtRazaoSocial.KeyDown, txtPais.KeyDown, txtCEP.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' SuppressKeyPress stops the Enter from also reaching the control. Focus moves forward
        ' through tab stops, into nested controls, and wraps at the end.
        e.SuppressKeyPress = True
        SelectNextControl(sender, True, True, True, True)
    End Sub

    ''' <summary>The company name starts as the name, as Gravar saves it when left empty.</summary>
    Private Sub txtRazaoSocial_GotFocus(sender As Object, e As EventArgs) Handles txtRazaoSocial.GotFocus
        If Trim(txtRazaoSocial.Text) = "" Then txtRazaoSocial.Text = Trim(txtNome.Text)
    End Sub

    ''' <summary>A CNPJ (1) or CPF (2) typed in a new or changed record is checked on leaving (the check tells the operator).</summary>
    Private Sub txtDocumento_LostFocus(sender As Object, e As EventArgs) Handles txtDocumento.LostFocus
        ' The extra parentheses make the argument an expression, so even a ByRef parameter could
        ' not write back into the field. The result is not used.
        If fTipo <> "" And cmbTipoDocumento.SelectedIndex < 2 Then VerificaCGC_CPF(cmbTipoDocumento.SelectedIndex, (txtDocumento.Text))
    End Sub

    Private Sub txtCodigo_Click(sender As Object, e As EventArgs) Handles txtCodigo.Click
        ' Numeric fields open the numeric pad when clicked; the free-text fields below use the
        ' full virtual keyboard.
        PDV.AbrirTecladoNumerico(False, "Digite o código do cliente", txtCodigo)
    End Sub

    Private Sub txtDocumento_Click(sender As Object, e As EventArgs) Handles txtDocumento.Click
        PDV.AbrirTecladoNumerico(False, "Digite o CPF/CNPJ", txtDocumento)
    End Sub

    Private Sub txtCEP_Click(sender As Object, e As EventArgs) Handles txtCEP.Click
        PDV.AbrirTecladoNumerico(False, "Digite o CEP", txtCEP)
    End Sub

    Private Sub txtCidade_Click(sender As Object, e As EventArgs) Handles txtCidade.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código da cidade", txtCidade)
    End Sub

    Private Sub txtPais_Click(sender As Object, e As EventArgs) Handles txtPais.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código do país", txtPais)
    End Sub

    Private Sub txtNome_Click(sender As Object, e As EventArgs) Handles txtNome.Click, txtRG.Click, txtEndereco.Click, txtNumeroEndereco.Click, txtBairro.Click, txtUF.Click, txtFone.Click, txtOBS.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub txtCidade_LostFocus(sender As Object, e As EventArgs) Handles txtCidade.LostFocus
        txtCidade.ProcuraCadastro()
        ' UF is taken from the city's row only when the city exists; otherwise the typed UF stays.
        If txtCidade.Existe Then txtUF.Text = txtCidade.Tabela("UF")
    End Sub

    Private Sub txtPais_LostFocus(sender As Object, e As EventArgs) Handles txtPais.LostFocus
        txtPais.ProcuraCadastro()
    End Sub

    Private Sub cmbTipoDocumento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDocumento.SelectedIndexChanged
        VerificaDocumento()
    End Sub

    Private Sub cmdLista_Click(sender As Object, e As EventArgs) Handles cmdLista.Click
        PDV.ProcuraCadastroGeral(txtCodigo, "", "")
        ' If the list returns with code 0, MostraDados leaves the form as it was.
        MostraDados()
    End Sub

    Private Sub cmdListaCidade_Click(sender As Object, e As EventArgs) Handles cmdListaCidade.Click
        PDV.ProcuraCadastroGeral(txtCidade, "", "")
        If txtCidade.Existe Then txtUF.Text = txtCidade.Tabela("UF")
    End Sub

    Private Sub cmdListaPais_Click(sender As Object, e As EventArgs) Handles cmdListaPais.Click
        PDV.ProcuraCadastroGeral(txtPais, "", "")
    End Sub

    Private Sub cmdContatos_Click(sender As Object, e As EventArgs) Handles cmdContatos.Click
        ' Contacts need a saved customer; fCodigo is 0 while browsing empty or while a new record
        ' is unsaved.
        If fCodigo = 0 Then Exit Sub
        Dim frmContatos As New frmClienteContatos
        frmContatos.pbCodCliente = fCodigo
        frmContatos.pbCodigoPais = txtPais.Value
        frmContatos.ShowDialog()
        ' Contatos' Salvar rebuilds the customer's Fone: the register shows it, so F3 keeps it; the name typed stays.
        Dim vpNome As String = txtNome.Text
        ' The customer is read again so the code field's row carries the Fone that the contacts
        ' rebuilt.
        txtCodigo.ProcuraCadastro()
        txtNome.Text = vpNome
        txtFone.Text = glCommander.ValNull(CType(txtCodigo.Tabela, DataRow)("Fone"), "")
    End Sub

    ''' <summary>The customer's open balance (PDV.BuscarSaldo) against the credit limit.</summary>
    Private Sub cmdSaldoCliente_Click(sender As Object, e As EventArgs) Handles cmdSaldoCliente.Click
        If fCodigo = 0 Then Exit Sub
        ' Disponível is the credit limit minus the open balance. For example, a limit of 1000.00
        ' and a balance of 250.50 show 749.50, and a balance over the limit shows a negative
        ' value.
        Dim lSaldo As Decimal = BuscarSaldo(fCodigo)
        ' The limit comes from the row last read for txtCodigo.
        Dim lLimite As Decimal = glCommander.ValNull(CType(txtCodigo.Tabela, DataRow)("LimiteCredito"), "**")
        MsgBox("Saldo em aberto: " & Format(lSaldo, "#,##0.00") & vbNewLine & "Limite de crédito: " & Format(lLimite, "#,##0.00") & vbNewLine &
               "Disponível: " & Format(lLimite - lSaldo, "#,##0.00"), MsgBoxStyle.Information, "Situação Extrato")
    End Sub

    Private Sub cmdAjuda_Click(sender As Object, e As EventArgs) Handles cmdAjuda.Click
        ' The help button does the same as F1.
        ProcessaEvento(Keys.F1)
    End Sub

    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

End Class
