' Builds the shortcut-key legend shown by this form by labelling two columns of buttons, the A
' series and the B series, with the keys available on the calling screen, whose name is held in
' fNomeTela. CarregaTela compares that name against frmFrenteDeCaixaNova, the first control hosted
' in that form's pnPagamento panel, frmComanda, frmAbastecimento, frmCliente and frmValeTroco. For
' the matching screen it writes each button's key token into AccessibleName and its caption into
' Text. Global flags and terminal settings decide which optional shortcuts appear, and each
' optional entry pushes the later ones down one slot. The form is then resized around the last
' labelled button, and every button goes through the two colour routines.
Imports System.ComponentModel, System.Data.SQLite, System.IO, System.Net, CentralPix.Net, System.IO.Ports, RestSharp, Newtonsoft.Json, System.Text.Encoding, System.Security.Cryptography

Partial Public Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only ever sets Visible to True, so a button that no branch reaches keeps whatever visibility
    ''' it already had. Each screen block is a separate If rather than ElseIf, so if fNomeTela
    ''' matched two blocks the later one would overwrite the shared buttons. When no block matches,
    ''' only F1 is labelled before the colour passes.
    ''' </summary>
    Private Sub CarregaTela()

        Me.BackColor = glCaldaRioCor

        ' AccessibleName carries the bare key token and Text carries the caption the user reads;
        ' every entry below sets both, so changing a key means editing both strings.
        cmd1A.AccessibleName = "F1"
        cmd1A.Text = "F1 - Ajuda do Sistema"
        cmd1A.Visible = True

        ' Re-enabled on every load because the customer-monitor check in the front-of-till block
        ' is the only place that disables it; without this reset, a disabled F2 could carry over
        ' if the same instance were loaded again for another screen.
        cmd2A.Enabled = True

        ' Front-of-till legend: fills A slots 2 to 15, B slots 1 to 14 or 1 to 15, and A slot 16
        ' when the operator condition below holds.
        If fNomeTela = frmFrenteDeCaixaNova.Name Then

            cmd2A.AccessibleName = "F2"
            ' A configuration value of 13 switches the F2 caption to Abastecimentos and any other
            ' value shows Comanda; the key token stays F2 either way.
            If gltblFilial.Item("TipoEmpresaConfiguracao") = 13 Then
                cmd2A.Text = "F2 - Abastecimentos"
            Else
                cmd2A.Text = "F2 - Comanda"
            End If

            cmd2A.Visible = True

            ' Se tem monitor de cliente, desabilita F2
            If glTemMonitorCliente Then
                cmd2A.Enabled = False
            End If

            cmd3A.AccessibleName = "F3"
            cmd3A.Text = "F3 - Abrir gaveta"
            cmd3A.Visible = True

            cmd4A.AccessibleName = "F4"
            cmd4A.Text = "F4 - Forma Pagamento"
            cmd4A.Visible = True

            cmd5A.AccessibleName = "F5"
            cmd5A.Text = "F5 - Desconto Item"
            cmd5A.Visible = True

            cmd6A.AccessibleName = "F6"
            cmd6A.Text = "F6 - Cancelar Item"
            cmd6A.Visible = True

            cmd7A.AccessibleName = "F7"
            cmd7A.Text = "F7 - Listar Produtos"
            cmd7A.Visible = True

            cmd8A.AccessibleName = "F8"
            cmd8A.Text = "F8 - Alteração de Preço"
            cmd8A.Visible = True

            cmd9A.AccessibleName = "F9"
            cmd9A.Text = "F9 - Sacola Econômica"
            cmd9A.Visible = True

            cmd10A.AccessibleName = "F10"
            cmd10A.Text = "F10 - Cancelar Cupom"
            cmd10A.Visible = True

            cmd11A.AccessibleName = "F11"
            cmd11A.Text = "F11 - Cliente"
            cmd11A.Visible = True

            cmd12A.AccessibleName = "F12"
            cmd12A.Text = "F12 - Consulta Preços"
            cmd12A.Visible = True

            cmd13A.AccessibleName = "CTRL+L"
            cmd13A.Text = "CTRL+L - Trocar Operador"
            cmd13A.Visible = True

            cmd14A.AccessibleName = "ESC"
            cmd14A.Text = "ESC - Sair"
            cmd14A.Visible = True

            ' Self-checkout terminals and terminals with a customer monitor get the closing entry
            ' in slot 15 in place of the R include-by-reference shortcut, so R is not listed for
            ' them.
            If glTerminalSelfCheckout = 1 Or glTemMonitorCliente Then
                cmd15A.AccessibleName = "FecharCaldaRio"
                cmd15A.Text = "Fechar CaldaRio"
                cmd15A.Visible = True
            Else
                cmd15A.AccessibleName = "R"
                cmd15A.Text = "R - Incluir por referência"
                cmd15A.Visible = True
            End If

            cmd1B.AccessibleName = "A"
            cmd1B.Text = "A - Suprimento"
            cmd1B.Visible = True

            cmd2B.AccessibleName = "B"
            cmd2B.Text = "B - Sangria"
            cmd2B.Visible = True

            cmd3B.AccessibleName = "C"
            cmd3B.Text = "C - Calculadora"
            cmd3B.Visible = True

            cmd4B.AccessibleName = "Ç"
            cmd4B.Text = "Ç - Informar CPF"
            cmd4B.Visible = True

            cmd5B.AccessibleName = "D"
            cmd5B.Text = "D - Conferência do Caixa"
            cmd5B.Visible = True

            cmd6B.AccessibleName = "E"
            cmd6B.Text = "E - Extrato Cliente"
            cmd6B.Visible = True

            cmd7B.AccessibleName = "F"
            cmd7B.Text = "F - Menu TEF"
            cmd7B.Visible = True

            cmd8B.AccessibleName = "G"
            cmd8B.Text = "G - Gelado/Acréscimo"
            cmd8B.Visible = True

            ' Both branches bind I; only the caption changes, offering to print an NFC-e rather
            ' than reprint the last one when deferred printing is on or the terminal setting is
            ' greater than zero.
            If glImprimirNFCePosteriormente Or glTblPDVTerminal.Item("PermiteFinalizarVendaPosteriormente") > 0 Then
                cmd9B.AccessibleName = "I"
                cmd9B.Text = "I - Imprimir NFC-e"
                cmd9B.Visible = True
            Else
                cmd9B.AccessibleName = "I"
                cmd9B.Text = "I - Reimprimir última NFC-e"
                cmd9B.Visible = True
            End If

            cmd10B.AccessibleName = "M"
            cmd10B.Text = "M - Copiar Movimento"
            cmd10B.Visible = True

            cmd11B.AccessibleName = "N"
            cmd11B.Text = "N - Manutenção NFC-e"
            cmd11B.Visible = True

            ' With the separate invoice-CPF option on, O takes slot 12 and Q, S and T shift to
            ' slots 13 to 15; otherwise Q, S and T sit in slots 12 to 14 and this block leaves
            ' slot 15 unlabelled.
            If glInformarCPFDiferenteDoClubeNaNota Then

                cmd12B.AccessibleName = "O"
                cmd12B.Text = "O - Informar CPF Nota"
                cmd12B.Visible = True

                cmd13B.AccessibleName = "Q"
                cmd13B.Text = "Q - Lista pedido lojas"
                cmd13B.Visible = True

                cmd14B.AccessibleName = "S"
                cmd14B.Text = "S - Sincronizar Carga"
                cmd14B.Visible = True

                cmd15B.AccessibleName = "T"
                cmd15B.Text = "T - Contingência NFC-e"
                cmd15B.Visible = True

                If glTerminalSelfCheckout = 1 Or glTemMonitorCliente Then
                    ' The formula adds pnItens.Top to the button's own Top, treating button
                    ' positions as relative to the panel, and leaves a 5-pixel margin below it.
                    ' For example, pnItens.Top 40, cmd15B.Top 420 and Height 30 give 40 + 420 + 30
                    ' + 5 = 495.
                    Me.Height = pnItens.Top + cmd15B.Top + cmd15B.Height + 5
                Else
                    Me.Height = pnItens.Top + cmd15B.Top + cmd15B.Height + 5
                End If

            Else

                cmd12B.AccessibleName = "Q"
                cmd12B.Text = "Q - Lista pedido lojas"
                cmd12B.Visible = True

                cmd13B.AccessibleName = "S"
                cmd13B.Text = "S - Sincronizar Carga"
                cmd13B.Visible = True

                cmd14B.AccessibleName = "T"
                cmd14B.Text = "T - Contingência NFC-e"
                cmd14B.Visible = True

                Me.Height = pnItens.Top + cmd15B.Top + cmd15B.Height + 5

            End If

            ' Y appears only when glCodigoOperador is 0, and because this runs after the B-column
            ' sizing, its Height assignment replaces the earlier one, so in that case the form
            ' ends below cmd16A.
            If glCodigoOperador = 0 Then
                cmd16A.AccessibleName = "Y"
                cmd16A.Text = "Y - Alteração de Peso"
                cmd16A.Visible = True
                Me.Height = pnItens.Top + cmd16A.Top + cmd16A.Height + 5
            End If

        End If

        ' Count is checked first because Controls.Item(0) throws on an empty collection. The
        ' payment screen is recognised by the name of the first control hosted in pnPagamento, not
        ' by a form name.
        If frmFrenteDeCaixaNova.pnPagamento.Controls.Count > 0 Then
            If fNomeTela = frmFrenteDeCaixaNova.pnPagamento.Controls.Item(0).Name Then

                cmd2A.AccessibleName = "F2"
                cmd2A.Text = "F2 - Outros Dados"
                cmd2A.Visible = True

                ' Slot numbers and key tokens do not line up here: slot 3 carries F4, and from
                ' slot 4 on the keys depend on which optional entries are shown.
                cmd3A.AccessibleName = "F4"
                cmd3A.Text = "F4 - Finaliza Venda NFC-e"
                cmd3A.Visible = True

                ' The deferred-finish entry F8 needs both the terminal setting above zero and
                ' glCodigoOperador equal to 0. When present it occupies slot 4 and every later
                ' payment key sits one slot lower than in the Else branch, so ESC lands in slot 14
                ' or 13 instead of 13 or 12.
                If glCommander.ValNull(glTblPDVTerminal.Item("PermiteFinalizarVendaPosteriormente"), "**") > 0 And glCodigoOperador = 0 Then

                    cmd4A.AccessibleName = "F8"
                    cmd4A.Text = "F8 - Finaliza Posteriormente"
                    cmd4A.Visible = True

                    cmd5A.AccessibleName = "F9"
                    cmd5A.Text = "F9 - Finaliza Venda NF-e"
                    cmd5A.Visible = True

                    cmd6A.AccessibleName = "F10"
                    cmd6A.Text = "F10 - Acréscimo"
                    cmd6A.Visible = True

                    cmd7A.AccessibleName = "F11"
                    cmd7A.Text = "F11 - Cliente"
                    cmd7A.Visible = True

                    cmd8A.AccessibleName = "F12"
                    cmd8A.Text = "F12 - Desconto"
                    cmd8A.Visible = True

                    cmd9A.AccessibleName = "Ç"
                    cmd9A.Text = "Ç - Informar CPF"
                    cmd9A.Visible = True

                    cmd10A.AccessibleName = "E"
                    cmd10A.Text = "E - Entregar"
                    cmd10A.Visible = True

                    ' O for the invoice CPF is inserted ahead of the +, DEL and ESC entries,
                    ' pushing each of them down one slot.
                    If glInformarCPFDiferenteDoClubeNaNota Then

                        cmd11A.AccessibleName = "O"
                        cmd11A.Text = "O - Informar CPF Nota"
                        cmd11A.Visible = True

                        cmd12A.AccessibleName = "+"
                        cmd12A.Text = "+ - Duplicar Forma Pgto"
                        cmd12A.Visible = True

                        cmd13A.AccessibleName = "DEL"
                        cmd13A.Text = "DEL - Remover Forma Pgto"
                        cmd13A.Visible = True

                        cmd14A.AccessibleName = "ESC"
                        cmd14A.Text = "ESC - Sair"
                        cmd14A.Visible = True

                        ' Height follows whichever slot received ESC, the last entry. Width stops
                        ' 5 pixels past cmd1A's right edge (pnItens.Left + cmd1A.Left +
                        ' cmd1A.Width + 5), so anything to the right of the A column falls outside
                        ' the form.
                        Me.Height = pnItens.Top + cmd14A.Top + cmd14A.Height + 5
                        Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

                    Else

                        cmd11A.AccessibleName = "+"
                        cmd11A.Text = "+ - Duplicar Forma Pgto"
                        cmd11A.Visible = True

                        cmd12A.AccessibleName = "DEL"
                        cmd12A.Text = "DEL - Remover Forma Pgto"
                        cmd12A.Visible = True

                        cmd13A.AccessibleName = "ESC"
                        cmd13A.Text = "ESC - Sair"
                        cmd13A.Visible = True

                        Me.Height = pnItens.Top + cmd13A.Top + cmd13A.Height + 5
                        Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

                    End If

                Else

                    ' Without the deferred-finish entry, F9 moves up into slot 4 and the remaining
                    ' payment keys follow one slot earlier.
                    cmd4A.AccessibleName = "F9"
                    cmd4A.Text = "F9 - Finaliza Venda NF-e"
                    cmd4A.Visible = True

                    cmd5A.AccessibleName = "F10"
                    cmd5A.Text = "F10 - Acréscimo"
                    cmd5A.Visible = True

                    cmd6A.AccessibleName = "F11"
                    cmd6A.Text = "F11 - Cliente"
                    cmd6A.Visible = True

                    cmd7A.AccessibleName = "F12"
                    cmd7A.Text = "F12 - Desconto"
                    cmd7A.Visible = True

                    cmd8A.AccessibleName = "Ç"
                    cmd8A.Text = "Ç - Informar CPF"
                    cmd8A.Visible = True

                    cmd9A.AccessibleName = "E"
                    cmd9A.Text = "E - Entregar"
                    cmd9A.Visible = True

                    ' Same insertion rule as the F8 branch: O, when enabled, takes slot 10 and
                    ' pushes +, DEL and ESC to slots 11 to 13.
                    If glInformarCPFDiferenteDoClubeNaNota Then

                        cmd10A.AccessibleName = "O"
                        cmd10A.Text = "O - Informar CPF Nota"
                        cmd10A.Visible = True

                        cmd11A.AccessibleName = "+"
                        cmd11A.Text = "+ - Duplicar Forma Pgto"
                        cmd11A.Visible = True

                        cmd12A.AccessibleName = "DEL"
                        cmd12A.Text = "DEL - Remover Forma Pgto"
                        cmd12A.Visible = True

                        cmd13A.AccessibleName = "ESC"
                        cmd13A.Text = "ESC - Sair"
                        cmd13A.Visible = True

                        Me.Height = pnItens.Top + cmd13A.Top + cmd13A.Height + 5
                        Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

                    Else

                        cmd10A.AccessibleName = "+"
                        cmd10A.Text = "+ - Duplicar Forma Pgto"
                        cmd10A.Visible = True

                        cmd11A.AccessibleName = "DEL"
                        cmd11A.Text = "DEL - Remover Forma Pgto"
                        cmd11A.Visible = True

                        cmd12A.AccessibleName = "ESC"
                        cmd12A.Text = "ESC - Sair"
                        cmd12A.Visible = True

                        Me.Height = pnItens.Top + cmd12A.Top + cmd12A.Height + 5
                        Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

                    End If

                End If

            End If
        End If

        ' frmComanda uses the first eight slots of both columns. Width is left unchanged here so
        ' the B entries stay inside the form, and Height follows cmd8A, the last A entry.
        If fNomeTela = frmComanda.Name Then

            cmd2A.AccessibleName = "F2"
            cmd2A.Text = "F2 - Incluir Item"
            cmd2A.Visible = True

            cmd3A.AccessibleName = "F4"
            cmd3A.Text = "F4 - Baixar"
            cmd3A.Visible = True

            cmd4A.AccessibleName = "F6"
            cmd4A.Text = "F6 - Limpar Lista"
            cmd4A.Visible = True

            cmd5A.AccessibleName = "F7"
            cmd5A.Text = "F7 - Listar Comandas"
            cmd5A.Visible = True

            cmd6A.AccessibleName = "F10"
            cmd6A.Text = "F10 - Bloquear\Desbloquear"
            cmd6A.Visible = True

            cmd7A.AccessibleName = "ESC"
            cmd7A.Text = "ESC - Desfazer/Sair"
            cmd7A.Visible = True

            cmd8A.AccessibleName = "D"
            cmd8A.Text = "D - Detalhes"
            cmd8A.Visible = True

            cmd1B.AccessibleName = "A"
            cmd1B.Text = "A - Adicionar intervalo"
            cmd1B.Visible = True

            cmd2B.AccessibleName = "C"
            cmd2B.Text = "C - Comanda Touch"
            cmd2B.Visible = True

            cmd3B.AccessibleName = "G"
            cmd3B.Text = "G - Garçom/Serv. 10%"
            cmd3B.Visible = True

            cmd4B.AccessibleName = "H"
            cmd4B.Text = "H - Histórico"
            cmd4B.Visible = True

            cmd5B.AccessibleName = "I"
            cmd5B.Text = "I - Imprimir Itens Consumidos"
            cmd5B.Visible = True

            cmd6B.AccessibleName = "R"
            cmd6B.Text = "R - Remover descontos KG/Livre"
            cmd6B.Visible = True

            cmd7B.AccessibleName = "T"
            cmd7B.Text = "T - Tranferência de Comanda"
            cmd7B.Visible = True

            cmd8B.AccessibleName = "Z"
            cmd8B.Text = "Z - Zerar Qtde a Pagar"
            cmd8B.Visible = True

            Me.Height = pnItens.Top + cmd8A.Top + cmd8A.Height + 5

        End If

        ' frmAbastecimento uses A slots 2 to 10 alongside the shared F1, so the form is cut to one
        ' column and its height ends at the ESC button in slot 10.
        If fNomeTela = frmAbastecimento.Name Then

            cmd2A.AccessibleName = "F2"
            cmd2A.Text = "F2 - Incluir Abastecimento"
            cmd2A.Visible = True

            cmd3A.AccessibleName = "F4"
            cmd3A.Text = "F4 - Baixar"
            cmd3A.Visible = True

            cmd4A.AccessibleName = "F5"
            cmd4A.Text = "F5 - Atualiza Lista"
            cmd4A.Visible = True

            cmd5A.AccessibleName = "F6"
            cmd5A.Text = "F6 - Marcar Todos"
            cmd5A.Visible = True

            cmd6A.AccessibleName = "F7"
            cmd6A.Text = "F7 - Desmarcar Todos"
            cmd6A.Visible = True

            cmd7A.AccessibleName = "F8"
            cmd7A.Text = "F8 - Configura COR"
            cmd7A.Visible = True

            cmd8A.AccessibleName = "A"
            cmd8A.Text = "A - Aferição"
            cmd8A.Visible = True

            cmd9A.AccessibleName = "DEL"
            cmd9A.Text = "DEL - Remover Abastecimento"
            cmd9A.Visible = True

            cmd10A.AccessibleName = "ESC"
            cmd10A.Text = "ESC - Desfazer/Sair"
            cmd10A.Visible = True

            Me.Height = pnItens.Top + cmd10A.Top + cmd10A.Height + 5
            Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

        End If

        ' F6 appears only when glCresceVendasHabilitado is True; ESC then takes slot 6 instead of
        ' 5, and in both cases Height is computed from the slot holding ESC.
        If fNomeTela = frmCliente.Name Then

            cmd2A.AccessibleName = "F2"
            cmd2A.Text = "F2 - Novo"
            cmd2A.Visible = True

            cmd3A.AccessibleName = "F3"
            cmd3A.Text = "F3 - Salvar"
            cmd3A.Visible = True

            cmd4A.AccessibleName = "F5"
            cmd4A.Text = "F5 - Alterar"
            cmd4A.Visible = True

            If glCresceVendasHabilitado = True Then

                cmd5A.AccessibleName = "F6"
                cmd5A.Text = "F6 - Consultar Cresce Vendas"
                cmd5A.Visible = True

                cmd6A.AccessibleName = "ESC"
                cmd6A.Text = "ESC - Desfazer/Sair"
                cmd6A.Visible = True

                Me.Height = pnItens.Top + cmd6A.Top + cmd6A.Height + 5

            Else

                cmd5A.AccessibleName = "ESC"
                cmd5A.Text = "ESC - Desfazer/Sair"
                cmd5A.Visible = True

                Me.Height = pnItens.Top + cmd5A.Top + cmd5A.Height + 5

            End If

            Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

        End If

        ' frmValeTroco puts F3 in slot 2 and F4 in slot 3, so slot and key numbers differ here
        ' too. The form shrinks to one column ending at slot 4.
        If fNomeTela = frmValeTroco.Name Then

            cmd2A.AccessibleName = "F3"
            cmd2A.Text = "F3 - Confirmar"
            cmd2A.Visible = True

            cmd3A.AccessibleName = "F4"
            cmd3A.Text = "F4 - Lista de vales do Cliente"
            cmd3A.Visible = True

            cmd4A.AccessibleName = "ESC"
            cmd4A.Text = "ESC - Cancelar"
            cmd4A.Visible = True

            Me.Height = pnItens.Top + cmd4A.Top + cmd4A.Height + 5
            Me.Width = pnItens.Left + cmd1A.Left + cmd1A.Width + 5

        End If

        ' Colouring runs only after every label and visibility change. It covers all 32 buttons
        ' whether or not they were labelled, including cmd16B, which no branch labels.
        ' SetaCorBotao is applied to every button before any InverteCorBotao call.
        SetaCorBotao(cmd1A)
        SetaCorBotao(cmd2A)
        SetaCorBotao(cmd3A)
        SetaCorBotao(cmd4A)
        SetaCorBotao(cmd5A)
        SetaCorBotao(cmd6A)
        SetaCorBotao(cmd7A)
        SetaCorBotao(cmd8A)
        SetaCorBotao(cmd9A)
        SetaCorBotao(cmd10A)
        SetaCorBotao(cmd11A)
        SetaCorBotao(cmd12A)
        SetaCorBotao(cmd13A)
        SetaCorBotao(cmd14A)
        SetaCorBotao(cmd15A)
        SetaCorBotao(cmd16A)

        SetaCorBotao(cmd1B)
        SetaCorBotao(cmd2B)
        SetaCorBotao(cmd3B)
        SetaCorBotao(cmd4B)
        SetaCorBotao(cmd5B)
        SetaCorBotao(cmd6B)
        SetaCorBotao(cmd7B)
        SetaCorBotao(cmd8B)
        SetaCorBotao(cmd9B)
        SetaCorBotao(cmd10B)
        SetaCorBotao(cmd11B)
        SetaCorBotao(cmd12B)
        SetaCorBotao(cmd13B)
        SetaCorBotao(cmd14B)
        SetaCorBotao(cmd15B)
        SetaCorBotao(cmd16B)

        ' The second pass walks the same buttons in the same order, A column first and then B.
        InverteCorBotao(cmd1A)
        InverteCorBotao(cmd2A)
        InverteCorBotao(cmd3A)
        InverteCorBotao(cmd4A)
        InverteCorBotao(cmd5A)
        InverteCorBotao(cmd6A)
        InverteCorBotao(cmd7A)
        InverteCorBotao(cmd8A)
        InverteCorBotao(cmd9A)
        InverteCorBotao(cmd10A)
        InverteCorBotao(cmd11A)
        InverteCorBotao(cmd12A)
        InverteCorBotao(cmd13A)
        InverteCorBotao(cmd14A)
        InverteCorBotao(cmd15A)
        InverteCorBotao(cmd16A)

        InverteCorBotao(cmd1B)
        InverteCorBotao(cmd2B)
        InverteCorBotao(cmd3B)
        InverteCorBotao(cmd4B)
        InverteCorBotao(cmd5B)
        InverteCorBotao(cmd6B)
        InverteCorBotao(cmd7B)
        InverteCorBotao(cmd8B)
        InverteCorBotao(cmd9B)
        InverteCorBotao(cmd10B)
        InverteCorBotao(cmd11B)
        InverteCorBotao(cmd12B)
        InverteCorBotao(cmd13B)
        InverteCorBotao(cmd14B)
        InverteCorBotao(cmd15B)
        InverteCorBotao(cmd16B)

    End Sub

End Class
