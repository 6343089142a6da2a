' Maintenance screen for this terminal's NFC-e notes. It lists them in a grid filtered by dates,
' customer, note number and status boxes, and can refresh the grid from Timer1. Most buttons act
' on the keys returned by getSelecao, a quoted, comma-separated list built from the ticked Selecao
' cells or the current row, to transmit, cancel, print, re-date, resync or view notes. The
' fTransmitindo flag, set only while cmdTransmitir_Click runs its loop, stops Timer1 from
' reloading the grid in the middle of a transmission. On Load the date boxes and all status boxes
' are set first, then the grid is bound, then the pending-numbering check runs.
Imports System.Data.Common
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Newtonsoft.Json
Imports EnvioWhatsApp
Imports System.ServiceModel
Imports CentralNFe.Net.nfeStatusServicoV4
Imports CentralNFe.Net.nfeConsultaNFV4
Imports CentralNFe.Net.nfeRecepcaoV4
Imports CentralNFe.Net
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Partial Public Class frmNFCeManutencao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the viewer for the note in the current row, joining NFE to MovimentoNFE on Controle;
    ''' every XML column is stored compressed as Base64 and goes through
    ''' ZIPDescompactaBase64RetornandoXML before display.
    ''' </summary>
    Private Sub cmdXML_Click(sender As Object, e As EventArgs) Handles cmdXML.Click


        If grd.SelectedCells.Count = 0 Then Exit Sub

        Dim r As New SQLiteData.RecordsetSQLite
        ' The Controle of the current cell's row is put in quotes, so it is compared as a text
        ' literal.
        r.Open("SELECT Protocolo, Versao, Chave, xml, MensagemErro, retConsReciNFE, retConsSitNFE, XMLDistribuicaoInutilizacao FROM NFE INNER JOIN MovimentoNFE ON MovimentoNFE.Controle = NFE.Controle WHERE MovimentoNFE.Controle = '" & grd.Rows(grd.CurrentCell.RowIndex).Cells("Controle").Value.ToString & "'", SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

        If Not r.EOF Then

            Dim f As New frmVisualizar
            ' Preference order: a status-query reply goes with the note XML; failing that, a void
            ' (inutilização) distribution XML is shown alone with no reply; otherwise the XML goes
            ' with the receipt reply.
            If r("retConsSitNFe") <> "" Then
                f.Carrega(ZIPDescompactaBase64RetornandoXML(r("xml")), ZIPDescompactaBase64RetornandoXML(r("retConsSitNFe")), r("Chave"), r("Protocolo"), r("Versao"), r("mensagemerro"))
            Else
                If r("XMLDistribuicaoInutilizacao") <> "" Then
                    f.Carrega(ZIPDescompactaBase64RetornandoXML(r("XMLDistribuicaoInutilizacao")), "", r("Chave"), r("Protocolo"), r("Versao"), r("mensagemerro"))
                Else
                    f.Carrega(ZIPDescompactaBase64RetornandoXML(r("xml")), ZIPDescompactaBase64RetornandoXML(r("retConsReciNFe")), r("Chave"), r("Protocolo"), r("Versao"), r("mensagemerro"))
                End If

            End If

            f.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Runs the numbering check first, then treats any non-empty stored entry under the key built
    ''' from the fixed name plus this terminal's code as a sign of problem notes and opens their
    ''' list modally.
    ''' </summary>
    Private Sub AtualizaListaPendencia()

        VericacaoDeNumeracao()

        Dim NotasComProblema As Boolean
        NotasComProblema = BuscaEntradaPadraoSQLite(glCommander, "NFeVerificacaoDeNumeracaoTotal65CaldaRio" & glCodigoTerminal, dbLocalLite) <> ""


        If NotasComProblema Then
            frmNotasComProblema.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Unlike the Load path, the menu shows the problem-notes list even when the check left no
    ''' entry.
    ''' </summary>
    Private Sub mniNotasProblema_Click(sender As Object, e As EventArgs) Handles mniNotasProblema.Click
        VericacaoDeNumeracao()
        frmNotasComProblema.ShowDialog()
    End Sub

    ''' <summary>
    ''' Voiding numbers needs an active terminal and the CANCELAR CUPOM password, the same password
    ''' cmdCancelar_Click asks for.
    ''' </summary>
    Private Sub mniInutilizar_Click(sender As Object, e As EventArgs) Handles mniInutilizar.Click

        ' A terminal whose Inativo field equals 1 is stopped here, as in
        ' cmdSetarDataAtualSelecionadosComProblema_Click.
        If glCommander.ValNull(glTblPDVTerminal("Inativo"), "**") = 1 Then
            MsgBox("Terminal inativo!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        If Log.LogPedirSenha("CANCELAR CUPOM", "Senha para CANCELAR CUPOM", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") = False Then Exit Sub

        frmNFCeInutilizacao.ShowDialog()

    End Sub

    Private Sub cmdIr_Click(sender As Object, e As EventArgs) Handles cmdIr.Click
        ' Shows the dropdown menu just below the button: x 0, y the button's height.
        mnIr.Show(cmdIr, 0, cmdIr.Height)
    End Sub

    Private Sub cmdIr_ClickDropDown(sender As Object, e As EventArgs)
        mnIr.Show(cmdIr, 0, cmdIr.Height)
    End Sub

    Private Sub mniContingencia_Click(sender As Object, e As EventArgs) Handles mniContingencia.Click
        frmNFCeContingencia.ShowDialog()
    End Sub

    ''' <summary>
    ''' Accepts exactly one selected note, either ticked or the current row when none is ticked.
    ''' </summary>
    Private Sub cmdCorrigirNFCe_Click(sender As Object, e As EventArgs) Handles cmdCorrigirNFCe.Click

        Dim Nota As String

        Nota = getSelecao(False)

        If Nota = "" Then
            MsgBox("Nenhuma nota selecionada!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        Dim vNotas As String() = Split(Nota, ",")

        ' UBound counts from zero, so "'12','15'" splits into two items, UBound is 1 and the
        ' request is refused.
        If UBound(vNotas) > 0 Then
            MsgBox("Somente é possível corrigir uma nota de cada vez!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

    End Sub

    Private Sub grd_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint
        ' Drawing of the selection border is handed to fFuncoesGrid on paint and again on scroll.
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grd, e, False)
    End Sub

    Private Sub grd_Scroll(sender As Object, e As ScrollEventArgs) Handles grd.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grd)
    End Sub

    ''' <summary>
    ''' Opens the item list of the first selected row's note.
    ''' </summary>
    Private Sub mniItens_Click(sender As Object, e As EventArgs) Handles mniItens.Click

        If grd.RowCount = 0 Then Exit Sub


        ' EndEdit commits any checkbox still being edited before the row is read.
        grd.EndEdit()

        ' The key is passed through frmNFCeItens.pbControle, which must be set before ShowDialog.
        frmNFCeItens.pbControle = grd.SelectedRows(0).Cells("ControleNFE").Value.ToString
        frmNFCeItens.ShowDialog()

    End Sub

    Private Sub mniStatus_Click(sender As Object, e As EventArgs) Handles mniStatus.Click
        frmNFCe.ShowDialog()
    End Sub

    Private Sub cmdListaCliente_Click(sender As Object, e As EventArgs) Handles cmdListaCliente.Click
        ProcuraCadastroGeral(txtCliente, "", "")
    End Sub

    ''' <summary>
    ''' Lowers ECFStatus by 10 on the Movimento rows of the selected notes; the quoted list from
    ''' getSelecao fits the IN clause as it stands.
    ''' </summary>
    Private Sub mnRessincronizar_Click(sender As Object, e As EventArgs) Handles mnRessincronizar.Click
        Dim Nota As String

        Nota = getSelecao(False)

        If Nota = "" Then
            MsgBox("Nenhuma nota selecionada!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        ' Only values above 10 change: 13 becomes 3, and a second run leaves that 3 untouched
        ' because it is no longer above 10.
        dbCupomLite.Execute("UPDATE MOVIMENTO SET ECFStatus = ECFStatus - 10 where ECFStatus > 10 and Controle in (" & Nota & ")")

        MsgBox("Comando executado com sucesso. Aguarde a sincronização e dentro de alguns segundos consulte no servidor.", MsgBoxStyle.Information, "Mensagem")
    End Sub

    ''' <summary>
    ''' Moves ticked, unsent notes to the current date and operator, then stamps DataAlt and
    ''' OperadorAlt on every related table.
    ''' </summary>
    Private Sub cmdSetarDataAtualSelecionadosComProblema_Click(sender As Object, e As EventArgs) Handles cmdSetarDataAtualSelecionadosComProblema.Click

        Dim Nota As String
        Dim vNotas() As String

        Dim r As New SQLiteData.RecordsetSQLite
        Dim rTbl As New CentralCompumate.Net.Recordset

        'valida se o terminal está habilitado uso
        If glCommander.ValNull(glTblPDVTerminal("Inativo"), "**") = 1 Then
            MsgBox("Terminal inativo!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        ' True means only ticked rows count; the current row is never used as a fallback here.
        Nota = getSelecao(True)

        If Nota = "" Then
            MsgBox("Nenhuma nota selecionada!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        vNotas = Split(Nota, ",")

        ' Each item keeps its quotes, so the WHERE clauses below compare Controle with a text
        ' literal such as '12'.
        For i As Integer = 0 To UBound(vNotas)

            r.Open(" SELECT Status, tpEmis FROM MovimentoNFE WHERE Controle = " & vNotas(i), SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

            If Not r.EOF Then

                ' This reduces to: tpEmis not 9 and Status 0, 2 or 8. Status 8 with tpEmis 1
                ' qualifies; Status 3 never does; tpEmis 9 never does.
                If ((r("Status") = 2 And r("tpEmis") <> 9) Or (r("tpEmis") <> 9 And (r("Status") = 8 Or r("Status") = 0))) Then

                    ' Each table's block starts with this empty Add before its own fields;
                    ' rTbl.Update(False) then supplies the text between the table name and WHERE.
                    rTbl.Add("", Nothing, Nothing)

                    rTbl.Add("Data", Today, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("Hora", Format(TimeOfDay, "HH:mm:ss"), CentralCompumate.Net.Recordset.TP.Hora)
                    ' Emission and stock times are formatted as yyyy-MM-ddTHH:mm:ss, while DataAlt
                    ' gets the plain concatenation of Today and TimeOfDay.
                    rTbl.Add("DataHoraEmissao", Format(Today & " " & TimeOfDay, "yyyy-MM-ddTHH:mm:ss"), CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("DataHoraEstoque", Format(Today & " " & TimeOfDay, "yyyy-MM-ddTHH:mm:ss"), CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)
                    rTbl.Add("Operador", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE Movimento " & rTbl.Update(False) & " WHERE Controle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    ' DataNFE is the column AtualizaGrid filters by date range, so a re-dated note
                    ' moves to today's range.
                    rTbl.Add("DataNFE", Today, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoNFE " & rTbl.Update(False) & " WHERE Controle = " & vNotas(i))

                    ' From here on, each table only gets the change stamp, matched on its own link
                    ' column (ItemControle, ControleOrigem, MovimentoControle or Controle).
                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoCondicaoPgto " & rTbl.Update(False) & " WHERE ItemControle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoItem " & rTbl.Update(False) & " WHERE ItemControle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoItemExcluido " & rTbl.Update(False) & " WHERE ControleOrigem = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoParcelas " & rTbl.Update(False) & " WHERE ItemControle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoSacola " & rTbl.Update(False) & " WHERE MovimentoControle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE MovimentoTexto " & rTbl.Update(False) & " WHERE ItemControle = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE TEFTransacao " & rTbl.Update(False) & " WHERE ControleOrigem = " & vNotas(i))

                    rTbl.Add("", Nothing, Nothing)
                    rTbl.Add("DataAlt", Today & " " & TimeOfDay, CentralCompumate.Net.Recordset.TP.DateTimeHB)
                    rTbl.Add("OperadorAlt", glCodigoOperador, CentralCompumate.Net.Recordset.TP.Texto)

                    dbCupomLite.Execute("UPDATE NFE " & rTbl.Update(False) & " WHERE Controle = " & vNotas(i))

                End If

            End If

        Next

        ' The ticks are cleared, but the grid is not re-read; the new dates appear after the next
        ' AtualizaGrid from Pesquisar or the timer.
        SelecionaNenhum()

    End Sub

    Private Sub cmdBuscarCupomRetaguarda_Click(sender As Object, e As EventArgs) Handles cmdBuscarCupomRetaguarda.Click
        frmBuscaCuponsRetaguarda.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the print of the first selected row's note.
    ''' </summary>
    Private Sub mnGerarDanfe_Click(sender As Object, e As EventArgs) Handles mnGerarDanfe.Click

        If grd.RowCount = 0 Then Exit Sub

        grd.EndEdit()
        Dim f As New NFCe

        f.MontaImpressaoCupom(grd.SelectedRows(0).Cells("ControleNFE").Value.ToString, False, False)

    End Sub

    Private Sub cmdImprimirCupom_Click(sender As Object, e As EventArgs) Handles cmdImprimirCupom.Click

        Dim c As New NFCe

        ' The quotes are removed, so ticked notes 12 and 15 reach MontaImpressaoCupom as the text
        ' 12,15.
        Dim Nota As String = Replace(getSelecao(False), "'", "")

        If Nota = "" Then
            MsgBox("Nenhuma nota selecionada!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If

        c.MontaImpressaoCupom(Nota, False, True)

        ' The message is shown whatever MontaImpressaoCupom did, and the OK/Cancel answer is not
        ' read.
        MsgBox("Novas impressões foram geradas", MsgBoxStyle.OkCancel, "Mensagem Administrador")

    End Sub

    Private Sub cmdSair_Click(sender As Object, e As EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub

    Private Sub mnConsultaGTIN_Click(sender As Object, e As EventArgs) Handles mnConsultaGTIN.Click

        If grd.RowCount = 0 Then Exit Sub

        ' The GTIN query needs the server, so it is refused offline before the form opens.
        If VerificaConexaoONLINE() = False Then
            MsgBox("Não é possivel consultar GTIN." & vbCrLf & "Motivo: Não foi possível se conectar com o servidor.", vbInformation, "Atenção")
            Exit Sub
        Else
            ' Unlike frmNFCeItens, this form receives the key already in quotes.
            frmConsultaGTIN.pbControleMovimentos = "'" & grd.SelectedRows(0).Cells("ControleNFE").Value.ToString & "'"
            frmConsultaGTIN.ShowDialog()
        End If
    End Sub

    Private Sub ComprovantePresenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprovantePresenteToolStripMenuItem.Click

        If grd.RowCount = 0 Then Exit Sub

        ' Prints the gift receipt of the first selected row's note through glFiscal.
        glFiscal.ecf_ImprimirComprovantePresente(grd.SelectedRows(0).Cells("ControleNFE").Value.ToString)
    End Sub

    Private Sub GerarCupomTEFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GerarCupomTEFToolStripMenuItem.Click
        ' A cupom can't be generated while PDV.glEmVenda marks a sale as open.
        If PDV.glEmVenda Then
            MsgBoxNovo("Somente é possível gerar cupom após finalizar a venda em aberto!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        End If


        Dim f As New frmUtilizaDadosTransacaoAnterior
        ' The flag must be set before ShowDialog for the form to run in its CFOP 5949 coupon mode.
        f.pbGerarCupomCFOP5949 = True
        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Generates a coupon from a TEF transaction whose Controle the user types.
    ''' </summary>
    Private Sub cmdGerarCupomTEFTransacao_Click(sender As Object, e As EventArgs) Handles cmdGerarCupomTEFTransacao.Click
        Dim pControle As String = ""

        Dim Sql As String = ""

        Dim r As New SQLiteData.RecordsetSQLite


        pControle = InputBox("Informe o controle do TEFTransacao: ", "Mensagem", "")

        If pControle = "" Then Exit Sub

        Sql = "SELECT TEFTransacao.ControleOrigem"
        Sql += " FROM TEFTransacao"
        ' Single quotes in the typed text are doubled so they stay inside the literal.
        Sql += " WHERE Controle = '" & Replace(pControle, "'", "''") & "'"

        r.Open(Sql, dbCupomLite, True, 0, 10, 0)

        If r.EOF Then
            MsgBoxNovo("Operação no TEF não encontrada", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        End If

        ' Only these two ControleOrigem values let the transaction go on; any other value is
        ' reported as already linked to a coupon.
        If r("ControleOrigem") <> "999999999" And r("ControleOrigem") <> "999999998" Then
            MsgBoxNovo("Operação no TEF já vinculada com cupom.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        End If

        GerarCupomTEFTransacao(pControle)
    End Sub

    Private Sub cmdTeste_Click(sender As Object, e As EventArgs) Handles cmdTeste.Click
        ' The global is set to 1 before the test and stays set after the dialog closes, as nothing
        ' in this form resets it.
        glTerminalSelfCheckout = 1


        Dim f As New frmTEF(frmTEF.TEFAcao.Teste, "", "", False)
        f.ShowDialog()
    End Sub

    Private Sub txtDataI_Click(sender As Object, e As EventArgs) Handles txtDataI.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub txtDataF_Click(sender As Object, e As EventArgs) Handles txtDataF.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub txtCliente_Click(sender As Object, e As EventArgs) Handles txtCliente.Click
        ' The keypad fills txtCliente; the customer lookup runs only when the entered code is not
        ' "0".
        AbrirTecladoNumerico(False, "Digite o código do cliente", txtCliente)
        If txtCliente.Text <> "0" Then
            txtCliente.ProcuraCadastro()
        End If

    End Sub

    Private Sub txtNota_Click(sender As Object, e As EventArgs) Handles txtNota.Click
        AbrirTecladoNumerico(False, "Digite o nº da nota", txtNota)
    End Sub

    Private Sub txtSegundosEsperaEntreComprovantes_LostFocus(sender As Object, e As EventArgs) Handles txtSegundosEsperaEntreComprovantes.LostFocus

        ' Saved to the local settings on focus loss under the same key Load reads back.
        GravaEntradaPadraoSQLite(glCommander, "SegundosEsperaEntreComprovantes", txtSegundosEsperaEntreComprovantes.Text, dbLocalLite, 0)

    End Sub

    Private Sub frmNFCeManutencao_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Rows can't be added by hand; the grid only shows the query result.
        grd.AllowUserToAddRows = False
        txtDataI.Text = Format(Today, "dd/MM/yyyy")
        txtDataF.Text = Format(Today, "dd/MM/yyyy")
        ' All eight status boxes are ticked before the first bind; chkStatus_CheckedChanged skips
        ' AtualizaGrid while DataSource is Nothing, so this loop runs no queries.
        For Each vpChk In {chkSincrono, chkErro, chkOk, chkDenegado, chkAutorizadoFisco, chkCancelado, chkErroCancelamento, chkInutilizado}
            vpChk.Checked = True
        Next
        txtSegundosEsperaEntreComprovantes.Text = BuscaEntradaPadraoSQLite(glCommander, "SegundosEsperaEntreComprovantes", dbLocalLite)
        AtualizaGrid()
        ' The pending-numbering check runs after the grid is filled, so the list is already
        ' visible behind the dialog.
        AtualizaListaPendencia()
    End Sub

    Private Sub frmNFCeManutencao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmNFCeManutencao_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped before Dispose, so no further tick reloads a grid being torn down.
        Timer1.Stop()
        Dispose()
    End Sub

    ''' <summary>
    ''' Lists this terminal's notes of the dates, customer and note typed. A note without a
    ''' cancellation (StatusCancelar 0) is shown by the Status boxes (Aguardando 0/1/5/6/7/8, Erro
    ''' 2, Autorizado 3, Denegado 4), any other by the cancellation boxes (Autorizado pelo Fisco 3,
    ''' Cancelado 4/6, Erro 2, Inutilizada 7).
    ''' </summary>
    Private Sub AtualizaGrid()
        Dim vpStatus As New List(Of String), vpCancelar As New List(Of String)
        ' The selected row and the ticked ones stay through the refresh (Timer1, every 5 s).
        Dim vpAtual = If(grd.SelectedRows.Count = 0, "", grd.SelectedRows(0).Cells("Controle").Value.ToString), vpMarcados = getSelecao(True)
        ' Each ticked box adds one group of codes; with only Erro and Ok ticked the Status list
        ' becomes "2,3,-1".
        If chkSincrono.Checked Then vpStatus.Add("0,1,5,6,7,8")
        If chkErro.Checked Then vpStatus.Add("2")
        If chkOk.Checked Then vpStatus.Add("3")
        If chkDenegado.Checked Then vpStatus.Add("4")
        If chkAutorizadoFisco.Checked Then vpCancelar.Add("3")
        If chkCancelado.Checked Then vpCancelar.Add("4,6")
        If chkErroCancelamento.Checked Then vpCancelar.Add("2")
        If chkInutilizado.Checked Then vpCancelar.Add("7")
        ' The "-1" keeps each IN list non-empty when no box of its group is ticked.
        vpStatus.Add("-1") : vpCancelar.Add("-1")

        ' @p3 = 0 turns off the customer filter and @p4 = 0 the note filter; substr picks day
        ' (9,2), month (6,2) and year (1,4) to show dd/MM/yyyy; the LEFT JOIN keeps notes without
        ' a Movimento row, whose Cliente then reads 0.
        Dim vpSql = "SELECT MovimentoNFE.Controle, MovimentoNFE.Controle AS ControleNFE, MovimentoNFE.NotaNFE AS Nota, MovimentoNFE.SerieNFE AS Serie," &
                    " substr(MovimentoNFE.DataNFE, 9, 2) || '/' || substr(MovimentoNFE.DataNFE, 6, 2) || '/' || substr(MovimentoNFE.DataNFE, 1, 4) AS Data, IFNULL(Movimento.Forcli, 0) AS Cliente," &
                    " Movimento.ValorNota AS Valor," &
                    " MovimentoNFE.Status, IFNULL(MovimentoNFE.StatusCancelar, 0) AS StatusCancelar, MovimentoNFE.tpEmis, MovimentoNFE.Chave, MovimentoNFE.Protocolo, IFNULL(MovimentoNFE.MensagemErro, '') AS MensagemErro" &
                    " FROM MovimentoNFE LEFT JOIN Movimento ON Movimento.Controle = MovimentoNFE.Controle" &
                    " WHERE MovimentoNFE.Terminal = @p0 AND MovimentoNFE.DataNFE BETWEEN @p1 AND @p2 AND (@p3 = 0 OR Movimento.Forcli = @p3) AND (@p4 = 0 OR MovimentoNFE.NotaNFE = @p4)" &
                    " AND ((IFNULL(MovimentoNFE.StatusCancelar, 0) = 0 AND MovimentoNFE.Status IN (" & String.Join(",", vpStatus) & ")) OR MovimentoNFE.StatusCancelar IN (" & String.Join(",", vpCancelar) & "))" &
                    " ORDER BY MovimentoNFE.NotaNFE DESC"
        ' DataNFE is stored as yyyy/MM/dd HH:mm:ss.fff.
        Dim vpTabela = NFCeGera.Ler(dbCupomLite, vpSql, glCodigoTerminal, Format(CDate(txtDataI.Text), "yyyy/MM/dd"), Format(CDate(txtDataF.Text), "yyyy/MM/dd") & " 23:59:59.999",
                                    CLng(Val(txtCliente.Text)), CLng(Val(txtNota.Text)))
        ' The Selecao column is put first and each row is ticked when its quoted key is in
        ' vpMarcados; the quotes keep '1' from matching inside '12','15'.
        vpTabela.Columns.Add("Selecao", GetType(Boolean)).SetOrdinal(0)
        For Each vpLinha As DataRow In vpTabela.Rows
            vpLinha("Selecao") = vpMarcados.Contains("'" & vpLinha("Controle").ToString & "'")
        Next
        grd.DataSource = vpTabela
        ' Puts the current cell back on the row that was selected before the refresh, in the Nota
        ' column.
        For Each vpLinha As DataGridViewRow In grd.Rows
            If vpLinha.Cells("Controle").Value.ToString = vpAtual Then grd.CurrentCell = vpLinha.Cells("Nota")
        Next
        ' Only the Selecao checkbox can be edited; every data column is read-only.
        For Each vpColuna As DataGridViewColumn In grd.Columns
            vpColuna.ReadOnly = vpColuna.Name <> "Selecao"
        Next
        grd.Columns("Selecao").HeaderText = ""
        grd.Columns("ControleNFE").Visible = False
        grd.Columns("Valor").DefaultCellStyle.Format = "#,##0.00"
    End Sub

    ''' <summary>
    ''' Each row takes the colour of its Status box (or of the Inutilizada box); a cancelled note the
    ''' text colour of its cancellation box.
    ''' </summary>
    Private Sub grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting
        Dim vpLinha = grd.Rows(e.RowIndex)
        ' StatusCancelar 7 is mapped to -7 so a voided note takes the Inutilizada colour whatever
        ' its Status.
        Select Case If(vpLinha.Cells("StatusCancelar").Value = 7, -7, vpLinha.Cells("Status").Value)
            Case -7 : e.CellStyle.BackColor = chkInutilizado.BackColor : e.CellStyle.ForeColor = Color.White
            Case 2 : e.CellStyle.BackColor = chkErro.BackColor
            Case 3 : e.CellStyle.BackColor = chkOk.BackColor
            Case 4 : e.CellStyle.BackColor = chkDenegado.BackColor
            Case Else : e.CellStyle.BackColor = chkSincrono.BackColor
        End Select
        ' The text colour is applied after the background: a note with Status 3 and StatusCancelar
        ' 4 gets the Ok background and the Cancelado text colour.
        Select Case vpLinha.Cells("StatusCancelar").Value
            Case 2 : e.CellStyle.ForeColor = chkErroCancelamento.ForeColor
            Case 3 : e.CellStyle.ForeColor = chkAutorizadoFisco.ForeColor
            Case 4, 6 : e.CellStyle.ForeColor = chkCancelado.ForeColor
        End Select
        ' The selection border is formatted after the colours are set.
        fFuncoesGrid.GridBordaSelecao_CellFormatting(e)
    End Sub

    Private Sub grd_SelectionChanged(sender As Object, e As EventArgs) Handles grd.SelectionChanged
        ' The query turns a null MensagemErro into '', so ToString gives text for every row.
        If grd.CurrentRow IsNot Nothing Then txtMensagem.Text = grd.CurrentRow.Cells("MensagemErro").Value.ToString
    End Sub

    Private Sub cmdPesquisar_Click(sender As Object, e As EventArgs) Handles cmdPesquisar.Click
        AtualizaGrid()
    End Sub

    Private Sub chkStatus_CheckedChanged(sender As Object, e As EventArgs) Handles chkSincrono.CheckedChanged, chkErro.CheckedChanged, chkOk.CheckedChanged, chkDenegado.CheckedChanged,
        chkAutorizadoFisco.CheckedChanged, chkCancelado.CheckedChanged, chkErroCancelamento.CheckedChanged, chkInutilizado.CheckedChanged
        ' Changes made before the first bind, as in Load, are ignored.
        If grd.DataSource IsNot Nothing Then AtualizaGrid()
    End Sub

    Private Sub chkAtualizarAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkAtualizarAuto.CheckedChanged
        ' Automatic refresh follows the checkbox.
        Timer1.Enabled = chkAtualizarAuto.Checked
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' No reload while cmdTransmitir_Click has fTransmitindo set.
        If Not fTransmitindo Then AtualizaGrid()
    End Sub

    Private Sub cmdTodos_Click(sender As Object, e As EventArgs) Handles cmdTodos.Click
        ' Only ticks the rows; the grid is not re-read.
        For Each vpLinha As DataGridViewRow In grd.Rows
            vpLinha.Cells("Selecao").Value = True
        Next
    End Sub

    Private Sub cmdNenhum_Click(sender As Object, e As EventArgs) Handles cmdNenhum.Click
        SelecionaNenhum()
    End Sub

    ''' <summary>Sends the selected notes not yet authorised (Status 0, 1, 2, 5, 8) to SEFAZ again.</summary>
    Private Sub cmdTransmitir_Click(sender As Object, e As EventArgs) Handles cmdTransmitir.Click
        ' Uses the ticked rows, or the current row when none is ticked.
        Dim vpNotas = getSelecao(False)
        If vpNotas = "" Then
            MsgBox("Nenhuma nota selecionada!", MsgBoxStyle.Information, "Mensagem")
            Exit Sub
        End If
        ' Set before the loop so Timer1_Tick leaves the grid alone until the loop ends.
        fTransmitindo = True
        Dim vpLista = Split(vpNotas, ",")
        ' One progress step per note, whether it is sent or skipped.
        ProgressBar1.Maximum = vpLista.Length : ProgressBar1.Value = 0
        For Each vpNota In vpLista
            ' The quotes are removed because the key goes in as a parameter.
            Dim vpControle = Replace(vpNota, "'", "")
            ' Status is re-read from the database, not the grid, so a note authorised since the
            ' last refresh is skipped.
            Dim vpLinha = NFCeGera.Ler(dbCupomLite, "SELECT Status FROM MovimentoNFE WHERE Controle = @p0", vpControle).Rows(0)
            ' Status 3, 4, 6 and 7 are skipped, even though 6 and 7 fall under the grid's
            ' Aguardando box.
            If {0, 1, 2, 5, 8}.Contains(CInt(vpLinha("Status"))) Then
                Call New NFCeGera().ProcessarNFEModoSincrono(vpControle, dbCupomLite, dbGeralLite, glEmContingencia)
            End If
            ProgressBar1.Value += 1
        Next
        fTransmitindo = False
        ' One reload after every note has been handled.
        AtualizaGrid()
    End Sub

    ''' <summary>
    ''' Cancels the current note (NFCeGera.CancelarNFCe) after the CANCELAR CUPOM password; a note
    ''' already in a final state (cancelled, 3, 4 or 6, or voided, 7) is left as it is.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Acts only on the current row; ticked rows are ignored.
        If grd.CurrentRow Is Nothing Then Exit Sub
        Dim vpControle = grd.CurrentRow.Cells("Controle").Value.ToString
        Dim vpStatusCancelar = glCommander.ValNull(NFCeGera.Ler(dbCupomLite, "SELECT StatusCancelar FROM MovimentoNFE WHERE Controle = @p0", vpControle).Rows(0)("StatusCancelar"), "**")
        Select Case vpStatusCancelar
            Case 3, 4, 6, 7
                MsgBox("NFC-e " & grd.CurrentRow.Cells("Nota").Value & If(vpStatusCancelar = 7, " inutilizada.", " já cancelada."), MsgBoxStyle.Information, "Mensagem")
                Exit Sub
        End Select
        ' The default button is No, so Enter does not cancel.
        If MsgBox("Cancelar a NFC-e " & grd.CurrentRow.Cells("Nota").Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem") <> MsgBoxResult.Yes Then Exit Sub
        If Log.LogPedirSenha("CANCELAR CUPOM", "Senha para CANCELAR CUPOM", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") = False Then Exit Sub
        ' The Status passed comes from the grid row as last loaded, not from the database.
        Call New NFCeGera().CancelarNFCe(vpControle, grd.CurrentRow.Cells("Status").Value, dbCupomLite, dbGeralLite)
        AtualizaGrid()
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        If grd.CurrentRow Is Nothing Then Exit Sub
        ' Imprimir passes only the key; Visualizar below passes True as a second argument.
        Call New NFCe().ImprimirCupom(grd.CurrentRow.Cells("Controle").Value.ToString)
    End Sub

    Private Sub cmdVisualizar_Click(sender As Object, e As EventArgs) Handles cmdVisualizar.Click
        If grd.CurrentRow Is Nothing Then Exit Sub
        Call New NFCe().ImprimirCupom(grd.CurrentRow.Cells("Controle").Value.ToString, True)
    End Sub

    ''' <summary>Shows the validity of the branch's A1 certificate.</summary>
    Private Sub cmdValidadeCertificado_Click(sender As Object, e As EventArgs) Handles cmdValidadeCertificado.Click
        ' The certificate and its password come from the Filial row of this terminal's branch.
        Dim vpFilial = NFCeGera.Ler(dbGeralLite, "SELECT CertificadoBase64, CertificadoSenha FROM Filial WHERE Codigo = @p0", glTblPDVTerminal("Filial")).Rows(0)
        Dim vpCertificado = New NFCe().ObterCertificado(vpFilial("CertificadoBase64"), vpFilial("CertificadoSenha"))
        ' The expiry stays on the button text after the message closes.
        cmdValidadeCertificado.Text = "Certificado Válido até " & vpCertificado.NotAfter
        MsgBox(vpCertificado.Subject & vbNewLine & "Válido até " & vpCertificado.NotAfter, MsgBoxStyle.Information, "Certificado")
    End Sub

    ''' <summary>
    ''' The keys of the selected notes, quoted and comma-separated (callers Split it on "," and
    ''' put it in an IN list): the checked rows; without bySomenteMarcados, the current row when
    ''' none is checked.
    ''' </summary>
    Private Function getSelecao(Optional ByVal bySomenteMarcados As Boolean = False) As String
        ' EndEdit commits a checkbox click still in edit mode, so it counts.
        grd.EndEdit()
        ' With rows 12 and 15 ticked the result is "'12','15'".
        Dim vpControles = grd.Rows.Cast(Of DataGridViewRow).Where(Function(l) CBool(l.Cells("Selecao").Value)).Select(Function(l) "'" & l.Cells("Controle").Value.ToString & "'").ToList()
        ' With nothing ticked and current row 20 the result is "'20'", or "" when
        ' bySomenteMarcados is True or there is no current row.
        If vpControles.Count = 0 And Not bySomenteMarcados And grd.CurrentRow IsNot Nothing Then vpControles.Add("'" & grd.CurrentRow.Cells("Controle").Value.ToString & "'")
        Return String.Join(",", vpControles)
    End Function

    ''' <summary>Unchecks every row of the grid.</summary>
    Private Sub SelecionaNenhum()
        ' The grid is not re-read, so each row's filter and colours stay as they are.
        For Each vpLinha As DataGridViewRow In grd.Rows
            vpLinha.Cells("Selecao").Value = False
        Next
    End Sub

End Class
