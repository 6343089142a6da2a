''' <summary>
''' Customer-facing display form for the point of sale: when it loads it moves to another screen if
''' more than one is attached, maximizes, and scales its layout from a 1360-pixel-wide design. The
''' extra width is split between the items panel and the logo in proportion to the widths of the
''' items panel and the payment panel of frmFrenteDeCaixaNova. Screens 1024 pixels wide or less get
''' smaller fonts. Resize events on the total labels re-run RedimensionaCamposTotais, so the totals
''' stay right-aligned whenever their widths change.
''' </summary>
Public Class frmMonitorCliente
    Sub New()

        ' Esta chamada é requerida pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().

        Me.pnCabecalho.Controls.Clear()
        ' Colours are read from PDV fields when the form is built, before Load runs.
        Me.pnItensCabecalho.BackColor = PDV.glCaldaRioCor
        Me.lblCliente.ForeColor = PDV.glCaldaRioCorItens
        Me.lblSubTotal.ForeColor = PDV.glCaldaRioCorItens
        Me.lblTotal.ForeColor = PDV.glCaldaRioCorItens
        Me.txtTotal.ForeColor = PDV.glCaldaRioCorItens
    End Sub

    Private Sub frmMonitorCliente_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.StartPosition = FormStartPosition.Manual
        ' Every branch exits on the first pass. A form already at the first screen's working-area
        ' origin moves to the second screen, and any other location moves it to the first screen.
        If Screen.AllScreens.Length > 1 Then
            For i = 0 To Screen.AllScreens.Length - 1
                If Me.Location = Screen.AllScreens(i).WorkingArea.Location Then
                    If i = 0 Then
                        Me.Location = Screen.AllScreens(1).WorkingArea.Location
                    Else
                        Me.Location = Screen.AllScreens(0).WorkingArea.Location
                    End If
                    Exit For
                Else
                    Me.Location = Screen.AllScreens(i).WorkingArea.Location
                    Exit For
                End If
            Next
        End If
        Me.WindowState = FormWindowState.Maximized


        'Ajusta o tamanho dos controles do monitor com a tela de frente de caixa
        Dim dIncremento As Integer = Me.Width - 1360
        ' The items panel gets its share of the width change in proportion to its own width.
        ' Example: form width 1920 gives 560; with pnItens 900 and pnPagamento 400, 560*900/1300
        ' is about 387.7, which rounds to 388. A form narrower than 1360 gives negative values and
        ' shrinks the panel.
        Dim dIncrementoItens As Integer = CInt(dIncremento * (1 / (pnItens.Width + frmFrenteDeCaixaNova.pnPagamento.Width) * pnItens.Width))
        pnItens.Width = pnItens.Width + dIncrementoItens
        pnItensCabecalho.Width = pnItens.Width

        'Fontes dos componentes com tamanho menor de monitor
        If Me.Width < 1600 Then
            If Me.Width <= 1024 Then
                Dim fArialFontBase As System.Drawing.Font = New System.Drawing.Font(lblItemCabNomeCodigo.Font.FontFamily, lblItemCabNomeCodigo.Font.Size - 2, lblItemCabNomeCodigo.Font.Style)
                Dim dWidthAnterior As Single
                lblItemCabNomeCodigo.Font = fArialFontBase

                dWidthAnterior = lblItemCabQuantidade.Width
                lblItemCabQuantidade.Font = fArialFontBase
                ' The label moves by its change in width, so its right edge stays put. If the
                ' width drops from 120 to 100, Left grows by 20.
                lblItemCabQuantidade.Left = CInt(lblItemCabQuantidade.Left + (dWidthAnterior - lblItemCabQuantidade.Width))

                dWidthAnterior = lblItemCabValorUnitario.Width
                lblItemCabValorUnitario.Font = fArialFontBase
                lblItemCabValorUnitario.Left = CInt(lblItemCabValorUnitario.Left + (dWidthAnterior - lblItemCabValorUnitario.Width))

                dWidthAnterior = lblItemCabDesconto.Width
                lblItemCabDesconto.Font = fArialFontBase
                lblItemCabDesconto.Left = CInt(lblItemCabDesconto.Left + (dWidthAnterior - lblItemCabDesconto.Width))

                dWidthAnterior = lblItemCabValorTotal.Width
                lblItemCabValorTotal.Font = fArialFontBase
                lblItemCabValorTotal.Left = CInt(lblItemCabValorTotal.Left + (dWidthAnterior - lblItemCabValorTotal.Width))

                lblCliente.Font = New System.Drawing.Font(lblCliente.Font.FontFamily, 12, lblCliente.Font.Style)
                lblSubTotal.Font = New System.Drawing.Font(lblSubTotal.Font.FontFamily, 14, lblSubTotal.Font.Style)
                lblDesconto.Font = New System.Drawing.Font(lblDesconto.Font.FontFamily, 14, lblDesconto.Font.Style)

                lblTotal.Font = New System.Drawing.Font(lblTotal.Font.FontFamily, 20, lblTotal.Font.Style)
                txtTotal.Font = New System.Drawing.Font(txtTotal.Font.FontFamily, 24, txtTotal.Font.Style)
                ' Centres the larger total text vertically on the total caption.
                txtTotal.Top = CInt(lblTotal.Top - ((txtTotal.Height - lblTotal.Height) / 2))
                Dim pLocationAnterior As Point
                pLocationAnterior.X = 25
                pLocationAnterior.Y = 0
                pLocationAnterior.X = 0
            End If
        End If

        ' The logo takes whatever width the items panel did not, 172 in the 1920 example. It moves
        ' left by that amount and grows by the same amount, so its right edge stays fixed.
        pbLogo.Left = pbLogo.Left - (dIncremento - dIncrementoItens)
        pbLogo.Width = pbLogo.Width + (dIncremento - dIncrementoItens)
        lblCliente.Text = ""
        lblSubTotal.Text = ""
        lblDesconto.Text = ""
        txtTotal.Text = Format(0, "#,###,##0.00")

        'Adicionar nome do estabelecimento no Cabecalho
        Dim layCab As New layCabeçalho(True)
        ' The constructor emptied this panel, so the header is added to a cleared container.
        pnCabecalho.Controls.Add(layCab)

    End Sub

    ''' <summary>
    ''' Any size change in the total labels (text or font changes) re-runs the alignment below.
    ''' </summary>
    Private Sub lblDesconto_Resize(sender As Object, e As EventArgs) Handles lblDesconto.Resize
        RedimensionaCamposTotais()
    End Sub

    Private Sub lblSubTotal_Resize(sender As Object, e As EventArgs) Handles lblSubTotal.Resize
        RedimensionaCamposTotais()
    End Sub

    Private Sub txtTotal_Resize(sender As Object, e As EventArgs) Handles txtTotal.Resize
        RedimensionaCamposTotais()
    End Sub
    Public Sub RedimensionaCamposTotais()
        ' Right-aligns the total 10 px inside the items panel, with its caption directly to the
        ' left. Example: panel Left 10 and Width 900 with txtTotal 150 wide gives Left 750; an
        ' 80-wide lblTotal then gets Left 670.
        txtTotal.Left = pnItens.Left + pnItens.Width - txtTotal.Width - 10
        lblTotal.Left = txtTotal.Left - lblTotal.Width
        ' The wider of subtotal and discount sits flush against lblTotal, and the narrower is
        ' right-aligned with it. With widths 120 and 100, subtotal gets 550 and discount gets 570.
        If lblSubTotal.Width > lblDesconto.Width Then
            lblSubTotal.Left = lblTotal.Left - lblSubTotal.Width
            lblDesconto.Left = lblSubTotal.Left + (lblSubTotal.Width - lblDesconto.Width)
        Else
            lblDesconto.Left = lblTotal.Left - lblDesconto.Width
            lblSubTotal.Left = lblDesconto.Left + (lblDesconto.Width - lblSubTotal.Width)
        End If
        ' The client label stretches up to 5 px short of the discount label.
        lblCliente.Width = lblDesconto.Left - lblCliente.Left - 5

    End Sub

    Private Sub frmMonitorCliente_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub
End Class
