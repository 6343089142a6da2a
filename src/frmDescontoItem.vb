Option Explicit On

''' <summary>
''' The discount (or, with pbAcrescimo, surcharge) of the item being added; the answer goes to
''' frmFrenteDeCaixaNova.pbDescontoItem. The tolerances and the total arrive as raw field values:
''' for a discount pbTotalItem is the item total, for a surcharge the unit price (EXPrecoVenda),
''' to which the surcharge is added. As in frmAcrescimoDesconto, a percentage gives the value, or
''' a typed value gives the percentage.
''' </summary>
Public Class frmDescontoItem

    Public Property pbAcrescimo As Boolean
    Public Property pbToleranciaInf As Object
    Public Property pbToleranciaSup As Object
    Public Property pbTotalItem As Object

    Private fAtivo As Boolean
    ''' <summary>
    ''' The operator's limit in percent: PercentualDescontoPermitido with the product's ToleranciaInf,
    ''' or PercentualAcrescimoPermitido with its ToleranciaSup.
    ''' </summary>
    Private fPercentualPermitido As Decimal

    Private Sub frmDescontoItem_Load(sender As Object, e As EventArgs) Handles Me.Load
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

        txtBase.Value = PDV.glCommander.ValNull(pbTotalItem, "**")
        txtPercentual.Value = 0
        txtValor.Value = 0

        If pbAcrescimo Then
            lblTitulo.Text = "Acréscimo no Item"
            fPercentualPermitido = PDV.PercentualAcrescimoPermitido(PDV.glCodigoOperador, PDV.glCommander.ValNull(pbToleranciaSup, "**"))
        Else
            lblTitulo.Text = "Desconto no Item"
            fPercentualPermitido = PDV.PercentualDescontoPermitido(PDV.glCodigoOperador, PDV.glCommander.ValNull(pbToleranciaInf, "**"))
        End If
    End Sub

    Private Sub frmDescontoItem_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If fAtivo Then Return
        Me.txtPercentual.Focus()
        fAtivo = True
    End Sub

    ''' <summary>
    ''' Once disposed here, the next use of the default instance starts from a new form, so
    ''' pbAcrescimo does not carry over to the next item.
    ''' </summary>
    Private Sub frmDescontoItem_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        PDV.FecharTecladoVirtual()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Escape closes without an answer, so pbDescontoItem keeps the 0 the caller left in it.
    ''' </summary>
    Private Sub frmDescontoItem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtPercentual_LostFocus(sender As Object, e As EventArgs) Handles txtPercentual.LostFocus
        ' The value is truncated to cents, as in frmAcrescimoDesconto: 7% of 123,45 gives 8,64.
        If txtPercentual.Text > 0 Then
            txtValor.Value = Int(CDec(txtBase.Text) * CDec(txtPercentual.Text) / 100 * 100) / 100
        End If
    End Sub

    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus
        If txtValor.Text > 0 And txtBase.Text > 0 Then
            txtPercentual.Value = CInt((100 / txtBase.Text * txtValor.Text) * 100) / 100
        End If
    End Sub

    ''' <summary>
    ''' A discount may not pass the item total. Beyond the operator's limit a supervisor's password
    ''' is asked, as ProcurarProduto asks it for a price below or above the tolerance.
    ''' </summary>
    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        If CDbl(txtValor.Text) = 0 Then
            PDV.MsgBoxNovo("Necessário informar o % ou valor!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtPercentual.Focus()
            Exit Sub
        End If

        If Not pbAcrescimo And CDbl(txtValor.Text) > CDbl(txtBase.Text) Then
            PDV.MsgBoxNovo("Valor do desconto não pode ser maior que o total do item!", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtPercentual.SetaPadrao()
            txtValor.SetaPadrao()
            txtPercentual.Focus()
            Exit Sub
        End If

        If CDbl(txtPercentual.Text) > fPercentualPermitido Then
            If pbAcrescimo Then
                If Not Log.LogPedirSenha("PREÇO", "Permissão para Alteração de Preço", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
            Else
                If Not Log.LogPedirSenha("DESCONTO ACIMA LIMITE", "Senha para DESCONTO acima do LIMITE", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
            End If
        End If

        frmFrenteDeCaixaNova.pbDescontoItem = CDbl(txtValor.Text)
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        PDV.InverteCorBotao(Me.cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(Me.cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(Me.cmdCancelar)
    End Sub

    Private Sub txtPercentual_Click(sender As Object, e As EventArgs) Handles txtPercentual.Click
        PDV.AbrirTecladoNumerico(True, "Digite o %", txtPercentual)
    End Sub

    Private Sub txtValor_Click(sender As Object, e As EventArgs) Handles txtValor.Click
        PDV.AbrirTecladoNumerico(True, "Digite o valor", txtValor)
    End Sub

End Class
