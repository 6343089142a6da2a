Option Explicit On

''' <summary>
''' The self-checkout payment panel, hosted in frmFrenteDeCaixaNova.pnPagamento (the sale screen
''' keeps one as pbLayPagamento and puts it there at each payment). The customer touches the
''' condition to pay with (those shown at the terminal, ExibirNoPDV, in PDVOrdem): it takes the
''' whole total and the sale is finished as the staffed payment finishes it
''' (LayPagamento.GravarPagamento); then the start screen shows "Retire o cupom" until the next
''' customer. Voltar goes back to the items.
''' </summary>
Public Class layPagamentoSelfCheckout

    ''' <summary>One layPagamentoItens (hidden) per condition, as PDV.CondicaoPgto* read them.</summary>
    Public pnPagamento As New Panel With {.Visible = False}
    Private fTotal As New Label With {.Dock = DockStyle.Top, .Height = 80, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 28.0!, FontStyle.Bold)}

    ''' <summary>
    ''' Each time it is put in the sale screen: the sale's payment starts clean and the conditions
    ''' are listed as buttons under the total.
    ''' </summary>
    Private Sub layPagamentoSelfCheckout_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged

        If Parent Is Nothing Then Exit Sub

        Controls.Clear()
        pnPagamento.Controls.Clear()
        Me.BackColor = Color.White
        fTotal.ForeColor = glCaldaRioCor

        Pagamento_Load()
        LerMovimento("")
        fTotal.Text = "Total R$ " & Format(glTblMovimento("TotalNotaCalc"), "#,###,##0.00")

        Dim vpBotoes As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True}
        LayPagamento.CarregaCondicoes(pnPagamento)
        For Each vpLinha As layPagamentoItens In pnPagamento.Controls
            Dim vpBotao As New Button With {.Text = vpLinha.lblNome.Text, .Tag = vpLinha, .Width = Width - 40, .Height = 70, .BackColor = glCaldaRioCor, .ForeColor = Color.White, .Font = New Font("Microsoft Sans Serif", 20.0!)}
            AddHandler vpBotao.Click, AddressOf Pagar
            vpBotoes.Controls.Add(vpBotao)
        Next
        Dim vpVoltar As New Button With {.Text = "Voltar", .Width = Width - 40, .Height = 70, .BackColor = Color.OrangeRed, .ForeColor = Color.White, .Font = New Font("Microsoft Sans Serif", 20.0!)}
        AddHandler vpVoltar.Click, AddressOf Voltar
        vpBotoes.Controls.Add(vpVoltar)

        Controls.Add(vpBotoes)
        Controls.Add(fTotal)
        Controls.Add(pnPagamento)
    End Sub

    ''' <summary>
    ''' The condition touched pays the whole total (its surcharge included) and the sale is
    ''' finished; the start screen then asks to take the receipt.
    ''' </summary>
    Private Sub Pagar(sender As Object, e As EventArgs)
        Dim vpLinha As layPagamentoItens = CType(sender, Button).Tag

        For Each vpOutra As layPagamentoItens In pnPagamento.Controls
            vpOutra.SetValor(0, False, "")
        Next
        vpLinha.SetValor(glTblMovimento("TotalNotaCalc"), True, "")
        vpLinha.SetValor(glTblMovimento("TotalNotaCalc") + vpLinha.GetAcrescimoCondicaoPgto(), False, "")

        If Not LayPagamento.GravarPagamento(pnPagamento, True, "65") Then Exit Sub

        frmFrenteDeCaixaNova.LimpaCampos()
        frmFrenteDeCaixaNova.IniciarVenda()
        frmInicarVendaSelf.pbFinalizarVenda = True
        SelfCheckoutIniciarVendas(True)
    End Sub

    Private Sub Voltar(sender As Object, e As EventArgs)
        frmFrenteDeCaixaNova.pnPagamento.Visible = False
        frmFrenteDeCaixaNova.pnPagamento.Controls.Clear()
        frmFrenteDeCaixaNova.MostraDados()
        frmFrenteDeCaixaNova.txtCodigo.Focus()
    End Sub

End Class
