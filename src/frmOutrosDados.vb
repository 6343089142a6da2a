' Edits the extra data of one existing sale (the Movimento row whose Controle is
' pbMovimentoControle): salesperson, customer, carrier and freight mode, vehicle fields, a manual
' note and the number of gift-receipt copies. Load styles the controls and hides the vehicle
' fields unless the branch configuration type is 13. It then points the three lookup boxes at the
' general SQLite database and calls MostraDados to fill the form from the coupon database.
' Gravacao, reached by F3 or Save, validates the input and updates Movimento. It then replaces the
' manual note row, reassigns the customer if it changed, reloads the sale and refreshes
' frmFrenteDeCaixaNova before closing. pbMovimentoControle must be set before the form loads,
' since both the read and the writes filter on it.
Imports CentralCompumate.Net

Public Class frmOutrosDados

    ''' <summary>
    ''' Key of the Movimento row being edited; every query here embeds it with single quotes
    ''' doubled.
    ''' </summary>
    Public pbMovimentoControle As String
    ''' <summary>
    ''' Filled by MostraDados from the loaded row.
    ''' </summary>
    Dim fMovimentoDocumentoECF As String = ""
    Dim fMovimentoForcli As Long = 0

    Private Sub cmdLista_Click(sender As Object, e As EventArgs) Handles cmdListaVendedor.Click
        PDV.ProcuraCadastroGeral(txtVendedor, "", "")
    End Sub

    Private Sub frmOutrosDados_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtVendedor.Focus()
    End Sub

    ''' <summary>
    ''' Key map: Esc closes, F3 saves, F4 opens the lookup list for the focused lookup box, F11
    ''' opens the customer form, and Enter calls PDV.setPosDown when focus is not on a TextBoxEx.
    ''' </summary>
    Private Sub frmOutrosDados_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F3 Then
            Gravacao()
        End If

        If e.KeyCode = Keys.F4 Then
            ' F4 does nothing unless the focused control is a TextBoxEx.
            If TypeOf ActiveControl Is TextBox.Net.TextBoxEx Then PDV.ProcuraCadastroGeral(CType(ActiveControl, TextBox.Net.TextBoxEx), "", "")
        End If

        If e.KeyCode = Keys.F11 Then
            ' The frmCliente flags are set before the modal show, and focus goes to the customer
            ' box once it returns.
            frmCliente.pbFormOrigem = Me
            frmCliente.pbFormaPgtoConvenio = False
            frmCliente.pbVerificaCliente = False
            frmCliente.ShowDialog()

            txtCliente.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter on a TextBoxEx is not handled here.
            If TypeOf ActiveControl Is TextBox.Net.TextBoxEx Then

            Else

                PDV.setPosDown()

            End If
        End If
    End Sub

    Private Sub frmOutrosDados_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor

        ' Configuration type 13 keeps the plate, km, fleet and driver fields; any other type hides
        ' them and shrinks the form.
        If PDV.gltblFilial!TipoEmpresaConfiguracao = 13 Then

        Else

            Dim lnNovaAlt As Integer = Me.Height

            ' The form drops the span between the bottom of txtObservacao and the bottom of
            ' txtMotorista. Example: Height 400, driver bottom 300, note bottom 200 gives a new
            ' Height of 300 and lnNovaAlt of 100.
            Me.Height = Me.Height - (txtMotorista.Top + txtMotorista.Height) + txtObservacao.Top + txtObservacao.Height

            lnNovaAlt -= Me.Height

            lblPlaca.Visible = False
            txtPlaca.Visible = False

            lblKm.Visible = False
            txtKm.Visible = False


            lblFrota.Visible = False
            txtFrota.Visible = False

            lblMotorista.Visible = False
            txtMotorista.Visible = False

            ' The gift-receipt copies field moves up by the same amount as the form shrank.
            lblNViasComprovantePresente.Top -= lnNovaAlt
            txtNViasComprovantePresente.Top -= lnNovaAlt


        End If


        lblVendedor.ForeColor = PDV.glCaldaRioCor
        txtVendedor.ForeColor = PDV.glCaldaRioCorItens

        lblCliente.ForeColor = PDV.glCaldaRioCor
        txtCliente.ForeColor = PDV.glCaldaRioCorItens

        lblTransportadora.ForeColor = PDV.glCaldaRioCor
        txtTransportadora.ForeColor = PDV.glCaldaRioCorItens

        lblTipoFrete.ForeColor = PDV.glCaldaRioCor
        cmbTipoFrete.ForeColor = PDV.glCaldaRioCorItens


        lblPlaca.ForeColor = PDV.glCaldaRioCor
        txtPlaca.ForeColor = PDV.glCaldaRioCorItens

        lblKm.ForeColor = PDV.glCaldaRioCor
        txtKm.ForeColor = PDV.glCaldaRioCorItens

        lblFrota.ForeColor = PDV.glCaldaRioCor
        txtFrota.ForeColor = PDV.glCaldaRioCorItens


        lblMotorista.ForeColor = PDV.glCaldaRioCor
        txtMotorista.ForeColor = PDV.glCaldaRioCorItens

        lblObservacao.ForeColor = PDV.glCaldaRioCor
        txtObservacao.ForeColor = PDV.glCaldaRioCorItens

        lblNViasComprovantePresente.ForeColor = PDV.glCaldaRioCor
        txtNViasComprovantePresente.ForeColor = PDV.glCaldaRioCorItens


        ' After this setup each button starts inverted; the GotFocus and LostFocus handlers invert
        ' again on every focus change.
        PDV.SetaCorBotao(cmdSalvar)
        PDV.InverteCorBotao(cmdSalvar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)

        ' Each lookup box looks up its code through the "?" query and shows the found name in its
        ' paired name box.
        txtVendedor.SQLite = True
        txtVendedor.ListaPesquisa = "Vendedor"
        txtVendedor.Base = SQLiteFunctions.dbGeralLite.NetConnectionString
        txtVendedor.Sql = "SELECT Codigo, Nome FROM Vendedor  WHERE Codigo = ?"
        txtVendedor.txtNome = txtVendedorNome

        ' When this is 1, Gravacao rejects an empty salesperson through txtVendedor.Verifica,
        ' except under configuration type 13.
        If PDV.glVendedorObrigatorio = 1 Then
            txtVendedor.Obrigatorio = True
        Else
            txtVendedor.Obrigatorio = False
        End If

        txtCliente.SQLite = True
        txtCliente.ListaPesquisa = "Forcli"
        txtCliente.Base = SQLiteFunctions.dbGeralLite.NetConnectionString
        ' The Convenio join brings the customer's agreement discount along with the customer row.
        txtCliente.Sql = "SELECT Forcli.*, Convenio.PercDesconto FROM Forcli LEFT JOIN Convenio ON Forcli.Convenio = Convenio.Codigo " &
            "WHERE Forcli.Codigo = ?"
        txtCliente.txtNome = txtClienteNome


        txtTransportadora.SQLite = True
        txtTransportadora.ListaPesquisa = "TRANSPORTADORA"
        txtTransportadora.Base = SQLiteFunctions.dbGeralLite.NetConnectionString
        ' TipoFretePadrao and Documento are read back through Tabela in
        ' txtTransportadora_LostFocus.
        txtTransportadora.Sql = "SELECT Codigo, Nome, TipoFretePadrao, Documento FROM Transportadora WHERE Codigo = ?"
        txtTransportadora.txtNome = txtTransportadoraNome

        ' Called last so the lookup boxes are configured before MostraDados triggers
        ' ProcuraCadastro.
        MostraDados()
    End Sub

    ''' <summary>
    ''' Reads the single Movimento row. The LEFT JOIN still returns the sale when it has no manual
    ''' note. With no matching row the fields stay empty.
    ''' </summary>
    Sub MostraDados()

        Dim lcRsTemp As New SQLiteData.RecordsetSQLite
        Dim lcSql As String

        lcSql = "SELECT Movimento.Representante, Movimento.Forcli, Movimento.PostoPlaca, Movimento.PostoKm, Movimento.PostoFrota, Movimento.PostoMotorista,"
        lcSql &= " Movimento.Transportadora, Movimento.TipoFrete, Movimento.DocumentoECF, Movimento.Forcli, MovimentoTexto.Texto AS Observacao"
        lcSql &= " FROM Movimento"
        lcSql &= " LEFT JOIN MovimentoTexto ON MovimentoTexto.OrigemDoTexto = 'Obs Manual' AND MovimentoTexto.ItemControle = Movimento.Controle"
        lcSql &= " WHERE Movimento.Controle = '" & Replace(pbMovimentoControle, "'", "''") & "'"

        lcRsTemp.Open(lcSql, SQLiteFunctions.dbCupomLite, True, 0, 10)

        If Not lcRsTemp.EOF Then

            txtVendedor.Text = lcRsTemp("Representante")
            ' The lookup runs only for a positive code, so a stored 0 leaves the name box blank.
            If txtVendedor.Text > 0 Then txtVendedor.ProcuraCadastro()

            txtCliente.Text = lcRsTemp("Forcli")
            If txtCliente.Text > 0 Then txtCliente.ProcuraCadastro()


            txtTransportadora.Text = lcRsTemp("Transportadora")
            If txtTransportadora.Text > 0 Then txtTransportadora.ProcuraCadastro()

            ' A stored freight type of 9 maps to the last combo item; any other value is used
            ' directly as the index, so a stored 2 selects item 2.
            If lcRsTemp("TipoFrete") = 9 Then
                cmbTipoFrete.SelectedIndex = cmbTipoFrete.Items.Count - 1
            Else
                cmbTipoFrete.SelectedIndex = lcRsTemp("TipoFrete")
            End If

            ' ValNull turns a null column into an empty string.
            txtObservacao.Text = PDV.glCommander.ValNull(lcRsTemp("Observacao"), "")

            txtPlaca.Text = PDV.glCommander.ValNull(lcRsTemp("PostoPlaca"), "")
            txtKm.Text = PDV.glCommander.ValNull(lcRsTemp("PostoKm"), "")
            txtFrota.Text = PDV.glCommander.ValNull(lcRsTemp("PostoFrota"), "")
            txtMotorista.Text = PDV.glCommander.ValNull(lcRsTemp("PostoMotorista"), "")

            fMovimentoDocumentoECF = lcRsTemp("DocumentoECF")
            fMovimentoForcli = lcRsTemp("Forcli")


        End If

    End Sub

    ''' <summary>
    ''' Each failed check exits before anything is written; from the Movimento UPDATE onward the
    ''' steps run in order and change the database.
    ''' </summary>
    Sub Gravacao()

        Dim lcRsMov As New CentralCompumate.Net.Recordset

        If PDV.gltblFilial!TipoEmpresaConfiguracao = 13 Then

        Else
            If Not txtVendedor.Verifica Then Exit Sub
        End If


        ' With a carrier, the freight mode may not be the last item and a customer is required.
        If CLng(txtTransportadora.Text) > 0 Then
            If cmbTipoFrete.SelectedIndex = cmbTipoFrete.Items.Count - 1 Then
                PDV.MsgBoxNovo("Caso informe a transportadora é necessário informar outra modalidade de frete!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                cmbTipoFrete.Focus()
                Exit Sub
            End If

            If CLng(txtCliente.Text) = 0 Then
                PDV.MsgBoxNovo("Caso informe a transportadora é necessário informar o cliente!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
                txtCliente.Focus()
                Exit Sub
            End If

        Else
            ' Without a carrier, the freight mode is forced to the last item.
            cmbTipoFrete.SelectedIndex = cmbTipoFrete.Items.Count - 1
        End If


        txtPlaca.Text = Trim(txtPlaca.Text)
        txtFrota.Text = Trim(txtFrota.Text)
        txtMotorista.Text = Trim(txtMotorista.Text)

        ' A non-empty plate shorter than 7 characters is rejected; for example "ABC12" (5) fails,
        ' and an empty plate passes.
        If txtPlaca.Text <> "" And Len(txtPlaca.Text) < 7 Then
            PDV.MsgBoxNovo("Placa inválida!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtPlaca.Focus()
            Exit Sub
        End If

        frmCliente.pbFormaPgtoConvenio = False
        frmCliente.pbVerificaCliente = False

        ' Each field list built on lcRsMov starts with this blank tpAutomatico entry, as does the
        ' MovimentoTexto list below.
        lcRsMov.Add("", Nothing, Recordset.TP.tpAutomatico)
        lcRsMov.Add("Representante", txtVendedor.Text, Recordset.TP.tpNumero)
        lcRsMov.Add("Transportadora", txtTransportadora.Text, Recordset.TP.tpNumero)
        ' Only the first character of the combo text is stored. MostraDados reverses this by using
        ' the stored number as the index, except for 9.
        lcRsMov.Add("TipoFrete", Strings.Left(cmbTipoFrete.Text, 1), Recordset.TP.tpNumero)
        ' IndicadorPresenca is 4 when a carrier is set, 1 otherwise.
        If CLng(txtTransportadora.Text) > 0 Then
            lcRsMov.Add("IndicadorPresenca", 4, Recordset.TP.tpNumero)
        Else
            lcRsMov.Add("IndicadorPresenca", 1, Recordset.TP.tpNumero)
        End If


        lcRsMov.Add("PostoPlaca", txtPlaca.Text, Recordset.TP.tpTexto)
        ' Km is saved with group separators when positive; for example 123456 becomes "123,456"
        ' under a culture whose group separator is a comma. Empty or 0 saves "".
        If Trim(txtKm.Text) <> "" AndAlso CLng(txtKm.Text) > 0 Then
            lcRsMov.Add("PostoKm", Format(CLng(txtKm.Text), "###,###,###"), Recordset.TP.tpTexto)
        Else
            lcRsMov.Add("PostoKm", "", Recordset.TP.tpTexto)
        End If
        lcRsMov.Add("PostoFrota", txtFrota.Text, Recordset.TP.tpTexto)
        lcRsMov.Add("PostoMotorista", txtMotorista.Text, Recordset.TP.tpTexto)

        lcRsMov.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.tpData)
        lcRsMov.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.tpNumero)
        ' Update(False) supplies the SET part, and the WHERE limits it to this sale.
        SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & lcRsMov.Update(False) & " WHERE Controle = '" & Replace(pbMovimentoControle, "'", "''") & "'")


        ' The note is deleted and re-inserted, so this form keeps at most one 'Obs Manual' row per
        ' sale; a blank note only deletes.
        SQLiteFunctions.dbCupomLite.Execute("DELETE FROM MovimentoTexto WHERE OrigemDoTexto = 'Obs Manual' AND ItemControle = '" & Replace(pbMovimentoControle, "'", "''") & "'")
        If Trim(txtObservacao.Text) <> "" Then
            ' Each inserted note gets a fresh GUID as its Controle.
            Dim lcControleObservacao As Guid = System.Guid.NewGuid

            lcRsMov.Add("", Nothing, Recordset.TP.tpAutomatico)
            lcRsMov.Add("Controle", lcControleObservacao.ToString, Recordset.TP.tpTexto)
            lcRsMov.Add("ItemControle", pbMovimentoControle, Recordset.TP.tpTexto)
            lcRsMov.Add("CFOP", "", Recordset.TP.tpTexto)
            lcRsMov.Add("Ordem", 5, Recordset.TP.tpAutomatico)
            lcRsMov.Add("TipoOBS", 2, Recordset.TP.tpAutomatico)
            lcRsMov.Add("Texto", Trim(txtObservacao.Text), Recordset.TP.tpTexto)
            lcRsMov.Add("OrigemDoTexto", "Obs Manual", Recordset.TP.tpTexto)
            lcRsMov.Add("Informado", 1, Recordset.TP.tpAutomatico)
            lcRsMov.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.tpData)
            lcRsMov.Add("OperadorAlt", PDV.glCodigoOperador, Recordset.TP.tpNumero)
            SQLiteFunctions.dbCupomLite.Execute("INSERT INTO MovimentoTexto " & lcRsMov.Insert(False))
        End If


        ' The customer is reassigned only when the code differs from the loaded sale's. If
        ' AtribuirCodigoCliente returns False, the form stays open although Movimento and the note
        ' are already saved.
        If PDV.glMovimentoForcli <> CLng(txtCliente.Text) Then
            If frmCliente.AtribuirCodigoCliente(txtCliente.Text, 0) = False Then Exit Sub
        End If

        ' With a carrier and no customer document on the sale, the CPF prompt opens if
        ' glInformarCPFDiferenteDoClubeNaNota is set.
        If CLng(txtTransportadora.Text) > 0 Then
            If PDV.glMovimentoForcliDocumento = "" Then
                If PDV.glInformarCPFDiferenteDoClubeNaNota Then
                    frmFrenteDeCaixaNova.InformarCPFNaNota()
                End If
            End If

        End If

        ' The copies count goes only to the global and is not written to Movimento here.
        PDV.glNViasComprovantePresente = txtNViasComprovantePresente.Text

        ' The sale's globals are reloaded before the main screen redraws, so it shows the saved
        ' values.
        PDV.LerMovimento("")
        frmFrenteDeCaixaNova.MostraDados()
        Me.Close()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Gravacao()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdListaCliente_Click(sender As Object, e As EventArgs) Handles cmdListaCliente.Click
        PDV.ProcuraCadastroGeral(txtCliente, "", "")
    End Sub

    ''' <summary>
    ''' Closing always shuts the virtual keyboard and disposes the form.
    ''' </summary>
    Private Sub frmOutrosDados_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        PDV.FecharTecladoVirtual()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Reformats the typed km with group separators when focus leaves.
    ''' </summary>
    Private Sub txtKm_LostFocus(sender As Object, e As EventArgs) Handles txtKm.LostFocus
        If Trim(txtKm.Text) <> "" Then txtKm.Text = Format(CLng(txtKm.Text), "###,###,###")
    End Sub

    ''' <summary>
    ''' Picks the freight mode from the carrier's default type and whether its document equals the
    ''' branch's. Example: default 1 with a different document selects index 1, and the same
    ''' document selects 4. Default 2 selects 2; any other default, or no carrier, selects the last
    ''' item.
    ''' </summary>
    Private Sub txtTransportadora_LostFocus(sender As Object, e As EventArgs) Handles txtTransportadora.LostFocus
        If CLng(txtTransportadora.Text) > 0 Then
            Select Case txtTransportadora.Tabela("TipoFretePadrao")

                Case 0
                    If txtTransportadora.Tabela("Documento") <> PDV.gltblFilial!Documento Then
                        cmbTipoFrete.SelectedIndex = 0
                    Else
                        cmbTipoFrete.SelectedIndex = 3
                    End If

                Case 1
                    If txtTransportadora.Tabela("Documento") <> PDV.gltblFilial!Documento Then
                        cmbTipoFrete.SelectedIndex = 1
                    Else
                        cmbTipoFrete.SelectedIndex = 4
                    End If

                Case 2
                    cmbTipoFrete.SelectedIndex = 2

                Case Else
                    cmbTipoFrete.SelectedIndex = cmbTipoFrete.Items.Count - 1

            End Select

        Else
            cmbTipoFrete.SelectedIndex = cmbTipoFrete.Items.Count - 1
        End If
    End Sub

    Private Sub cmdListaTransportadora_Click(sender As Object, e As EventArgs) Handles cmdListaTransportadora.Click
        PDV.ProcuraCadastroGeral(txtTransportadora, "", "")
    End Sub


    ''' <summary>
    ''' Opens the numeric keypad for the code, then runs the lookup; the customer and carrier boxes
    ''' work the same way.
    ''' </summary>
    Private Sub txtVendedor_Click(sender As Object, e As EventArgs) Handles txtVendedor.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código do vendedor", txtVendedor)
        txtVendedor.ProcuraCadastro()
    End Sub

    Private Sub txtCliente_Click(sender As Object, e As EventArgs) Handles txtCliente.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código do cliente", txtCliente)
        txtCliente.ProcuraCadastro()
    End Sub

    Private Sub txtTransportadora_Click(sender As Object, e As EventArgs) Handles txtTransportadora.Click
        PDV.AbrirTecladoNumerico(False, "Digite o código da transportadora", txtTransportadora)
        txtTransportadora.ProcuraCadastro()
    End Sub

    ''' <summary>
    ''' Text fields (plate, fleet, driver) open the full virtual keyboard instead of the numeric
    ''' keypad.
    ''' </summary>
    Private Sub txtPlaca_Click(sender As Object, e As EventArgs) Handles txtPlaca.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub txtKm_Click(sender As Object, e As EventArgs) Handles txtKm.Click
        PDV.AbrirTecladoNumerico(False, "Digite a Km", txtKm)
    End Sub

    Private Sub txtFrota_Click(sender As Object, e As EventArgs) Handles txtFrota.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub txtMotorista_Click(sender As Object, e As EventArgs) Handles txtMotorista.Click
        PDV.AbrirTecladoVirtual()
    End Sub


    Private Sub txtNViasComprovantePresente_Click(sender As Object, e As EventArgs) Handles txtNViasComprovantePresente.Click
        PDV.AbrirTecladoNumerico(False, "Digite o nº vias comp. presente", txtNViasComprovantePresente)
    End Sub
End Class
