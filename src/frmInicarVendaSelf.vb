''' <summary>
''' Shows the self-checkout idle screen in one of two modes, chosen by pbFinalizarVenda before the
''' form loads. In finish mode it animates the printer GIF through the pbLogo Paint handler and
''' ImageAnimator, while Timer1 counts fContIniciarVenda down. At 5 it swaps in the configured logo,
''' and at 0 it switches to start mode. Start mode can be reached from Load, the countdown, the
''' button or Enter; it shows the logo, lights the pole green and tells the sale screen to begin a
''' sale. From start mode the button or Enter opens the document dialog and then closes this form,
''' which disposes itself on FormClosed.
''' </summary>
Public Class frmInicarVendaSelf

    ''' <summary>
    ''' Must be set before Load to get finish mode; AjustaParaIniciarVenda clears it, so the next
    ''' click or Enter opens the document dialog instead.
    ''' </summary>
    Public pbFinalizarVenda As Boolean = False

    ''' <summary>
    ''' Decremented once per Timer1 tick and never reset in this class, so the countdown runs once
    ''' per form instance.
    ''' </summary>
    Private fContIniciarVenda As Integer = 10

    ''' <summary>
    ''' Gates StartGif and StopGif so ImageAnimator is only called while the printer GIF is
    ''' assigned; ExibeLogo clears it.
    ''' </summary>
    Private fGifAtivo As Boolean = False
    Private fImpressoraGIF As Bitmap = My.Resources.impressora02
    Private fAnimatedImage As Bitmap
    Private fCurrentlyAnimating As Boolean = False

    Private Sub frmInicarVendaSelf_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        pnCabecalho.Controls.Clear()
        pnCabecalho.Controls.Add(New layCabeçalho(False))

        frmFrenteDeCaixaNova.LeitorSerialTimer.Enabled = False

        If pbFinalizarVenda Then

            Me.Timer1.Enabled = True

            Me.cmdIniciarVenda.Text = "Finalizar Venda... "

            lblMensagem.Text = "Retire o cupom..."
            lblMensagem.Visible = True

            pbLogo.SizeMode = PictureBoxSizeMode.CenterImage

            Me.fAnimatedImage = fImpressoraGIF

            ' Draws each GIF frame centred in pbLogo; ExibeLogo removes this handler once the logo
            ' replaces the GIF.
            AddHandler pbLogo.Paint, AddressOf pbLogo_Paint

            fGifAtivo = True

            StartGif()
            Me.Timer1.Start()
        Else
            AjustaParaIniciarVenda()
        End If

    End Sub

    Public Sub ExibeLogo(Optional ByVal byPosicionar As Byte = 1)
        Dim logo As String = ""

        ' The terminal's own logo wins when it is non-null and non-empty; otherwise the branch
        ' logo is used. If both are empty, the picture box keeps whatever image it had.
        If glCommander.ValNull(glTblPDVTerminal("SelfCheckoutLogoIniciarVendas"), "") <> "" Then
            logo = glTblPDVTerminal("SelfCheckoutLogoIniciarVendas")
        Else
            logo = gltblFilial("CaldaRioLogoTelaBase64")
        End If

        If logo <> "" Then

            ' Both settings are read as Base64; malformed text makes FromBase64String throw a
            ' FormatException.
            Dim logoBytes As Byte() = Convert.FromBase64String(logo)
            Dim stream As System.IO.Stream = New System.IO.MemoryStream(logoBytes)

            Dim imagem As Image = Image.FromStream(stream)

            Me.pbLogo.Image = imagem
            Me.pbLogo.Tag = "Logo"

            Me.pbLogo.SizeMode = PictureBoxSizeMode.Zoom

            RemoveHandler pbLogo.Paint, AddressOf pbLogo_Paint
            fGifAtivo = False

        End If
    End Sub

    Private Sub cmdIniciarVenda_Click(sender As System.Object, e As System.EventArgs) Handles cmdIniciarVenda.Click
        If pbFinalizarVenda Then
            AjustaParaIniciarVenda()
        Else
            InformarDocumento()
        End If
    End Sub

    Sub AjustaParaIniciarVenda()
        Me.pbLogo.Image = Nothing
        ' StopGif must run before ExibeLogo, because ExibeLogo sets fGifAtivo to False and StopGif
        ' would then skip StopAnimate.
        StopGif()

        lblMensagem.Visible = False

        ExibeLogo()

        Me.Timer1.Stop()
        Me.Timer1.Enabled = False
        pbFinalizarVenda = False

        cmdIniciarVenda.Text = "Iniciar Venda"

        PosteSelfCheckout.PosteDesligaAmarelo()
        PosteSelfCheckout.PosteLigaVerde()

        frmFrenteDeCaixaNova.IniciarVenda()
        SelfCheckoutIniciarVendas(False)
    End Sub

    Sub InformarDocumento()
        ' The start screen closes (FormClosed disposes it) once the document is answered: under
        ' Mono a dialog opened after its modal owner was disposed closes at once, and a modal form
        ' disposed without closing keeps the screen modal.
        Dim f As New frmDocumentoSelfCheckout(True, True)
        f.ShowDialog()
        Me.Close()

    End Sub

    Private Sub frmInicarVendaSelf_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Closed before it is disposed, so the dialog ends and the sale screen takes keys again.
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then

            If pbFinalizarVenda Then
                AjustaParaIniciarVenda()
            Else
                InformarDocumento()
            End If

            Exit Sub
        End If
    End Sub

    Private Sub frmInicarVendaSelf_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        fContIniciarVenda -= 1

        If fContIniciarVenda = 0 Then
            Me.Timer1.Stop()
            ' While glEmVenda is true the screen stays in finish mode with the timer stopped,
            ' until the button or Enter resets it.
            If Not glEmVenda Then
                AjustaParaIniciarVenda()
            End If

        Else
            If fContIniciarVenda = 5 Then
                lblMensagem.Text = "Obrigado! Volte Sempre..."

                Me.pbLogo.Image = Nothing
                StopGif()
                ExibeLogo()
            End If

            ' For example, after the third tick the count is 7, so the caption reads "Finalizar
            ' Venda... 7".
            cmdIniciarVenda.Text = "Finalizar Venda... " & fContIniciarVenda
        End If

    End Sub

    Private Sub pbLogo_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        AnimateImage()
        ImageAnimator.UpdateFrames()
        ' Centres the frame: a 400-pixel-wide box and a 100-pixel-wide image give x = (400 - 100)
        ' / 2 = 150.
        e.Graphics.DrawImage(Me.fAnimatedImage, CType((Me.pbLogo.Width - fAnimatedImage.Width) / 2, Single),
        CType((Me.pbLogo.Height - fAnimatedImage.Height) / 2, Single), CType(fAnimatedImage.Width, Single), CType(fAnimatedImage.Height, Single))
    End Sub

    Public Sub AnimateImage()
        If Not fCurrentlyAnimating Then
            ImageAnimator.Animate(Me.fAnimatedImage, AddressOf OnFrameChanged)
            fCurrentlyAnimating = True
        End If
    End Sub

    Private Sub OnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Force a call to the Paint event handler.
        Me.pbLogo.Invalidate()
    End Sub

    Public Sub StopGif()
        If fGifAtivo Then
            ImageAnimator.StopAnimate(Me.fAnimatedImage, AddressOf OnFrameChanged)
        End If

    End Sub

    Public Sub StartGif()
        If fGifAtivo Then
            ImageAnimator.Animate(Me.fAnimatedImage, AddressOf OnFrameChanged)
        End If

    End Sub
End Class
