Option Explicit On

' TipoImpressao (the NFC-e print modes that MensagemImpressaoCupom chooses between) is used
' unqualified by NFCe.vb, which imports CentralCompumate.Net; this import finds it there too.
Imports CentralCompumate.Net

''' <summary>
''' The program's message box. PDV.MsgBoxNovo shows it modally and returns its DialogResult, so
''' every button sets the DialogResult its callers test. The Mensagem kind has no buttons: it is
''' shown modeless (Show) as a progress box whose lblMensagem the caller rewrites and which the
''' caller disposes (NFCe.FecharCupom, PDV.13/PDV.14, PDV.4, TEFDedicado).
''' </summary>
Public Class frmMensagem

#Region "Declarações"

    ''' <summary>
    ''' Which buttons the box shows and what each returns. The values are not stored anywhere,
    ''' they only need to be distinct.
    ''' </summary>
    Public Enum TipoMensagem
        ''' <summary>No buttons and no keys: a progress box shown with Show() and disposed by the caller.</summary>
        Mensagem
        ''' <summary>OK returns OK. Escape also answers OK.</summary>
        MensagemOk
        ''' <summary>Sim returns Yes, Não returns No. Escape answers No.</summary>
        MensagemYesNo
        ''' <summary>OK returns OK, Cancelar returns Cancel. Escape answers Cancel.</summary>
        MensagemOkCancelar
        ''' <summary>Sim returns Yes, Não returns No, Cancelar returns Cancel. Escape answers Cancel.</summary>
        MensagemYesNoCancel
        ''' <summary>Repetir returns Retry, Cancelar returns Cancel. Escape answers Cancel.</summary>
        RepetirCancelar
        ''' <summary>
        ''' No buttons: shown modally and closed with OK as soon as it is on screen (TEF.vb shows it
        ''' once before the TEF questions, and nothing reads the result).
        ''' </summary>
        AbrirFechar
        ''' <summary>
        ''' The question NFCe.FecharCupom asks when the terminal's TipoImpressaoNFCe is Deperguntar.
        ''' The caller reads PDV.glNFCeTipoImpressao, not the result, so each button writes it:
        ''' Imprimir (Yes) = TipoImpressao.Texto, Visualizar (OK) = TipoImpressao.DANFEPDF,
        ''' Não (No) = TipoImpressao.Binario, which is also what Escape answers.
        ''' </summary>
        MensagemImpressaoCupom
    End Enum

    Private fTipoMensagem As TipoMensagem
    Private fDefaultButton As Integer

    ''' <summary>The visible buttons, left to right; byDefaultButton counts from 1 in this list.</summary>
    Private fBotoes As New List(Of Namtuk.MyCommandButtonNET)
    Private fBotaoPadrao As Namtuk.MyCommandButtonNET

    ' The message area never gets shorter than the designer's, so short messages keep the usual
    ' box size; longer ones make the box taller.
    Private fAlturaMinimaMensagem As Integer

#End Region

#Region "Construtores"

    ''' <summary>
    ''' byDefaultButton is the 1-based position of the button that has the focus and answers
    ''' Enter. A position beyond the buttons shown falls back to the first.
    ''' </summary>
    Public Sub New(ByVal byMensagem As String, ByVal byTitulo As String, ByVal byTipoMensagem As TipoMensagem, Optional ByVal byDefaultButton As Integer = 1)
        InitializeComponent()

        fTipoMensagem = byTipoMensagem
        fDefaultButton = byDefaultButton

        Me.Text = byTitulo
        lblTitulo.Text = byTitulo
        lblMensagem.Text = byMensagem

        MontaBotoes()
    End Sub

#End Region

#Region "Eventos"

#Region "Formulário"

    Private Sub frmMensagem_Load(sender As Object, e As EventArgs) Handles Me.Load
        fAlturaMinimaMensagem = lblMensagem.Height
        AjustaTamanho()

        BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor

        ' The buttons start in the outlined style; the focus handlers below fill the focused one.
        For Each lBotao As Namtuk.MyCommandButtonNET In fBotoes
            PDV.SetaCorBotao(lBotao)
            PDV.InverteCorBotao(lBotao)
        Next

        If fBotaoPadrao IsNot Nothing Then
            ActiveControl = fBotaoPadrao
        End If
    End Sub

    Private Sub frmMensagem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If fTipoMensagem = TipoMensagem.AbrirFechar Then
            If Me.Modal Then
                DialogResult = DialogResult.OK
            Else
                Close()
            End If
            Exit Sub
        End If

        If fBotaoPadrao IsNot Nothing Then
            fBotaoPadrao.Focus()
        End If
    End Sub

#End Region

#Region "Botões"

    Private Sub cmdBotao_Click(sender As Object, e As EventArgs) Handles cmdBotao1.Click, cmdBotao2.Click, cmdBotao3.Click
        Dim lResultado As DialogResult = CType(sender, Button).DialogResult

        If fTipoMensagem = TipoMensagem.MensagemImpressaoCupom Then
            Select Case lResultado
                Case DialogResult.Yes
                    PDV.glNFCeTipoImpressao = TipoImpressao.Texto
                Case DialogResult.OK
                    PDV.glNFCeTipoImpressao = TipoImpressao.DANFEPDF
                Case Else
                    PDV.glNFCeTipoImpressao = TipoImpressao.Binario
            End Select
        End If

        ' A modal box closes on this; the button-less progress box never gets here.
        DialogResult = lResultado
    End Sub

    Private Sub pnBotoes_Resize(sender As Object, e As EventArgs) Handles pnBotoes.Resize
        PosicionaBotoes()
    End Sub

    Private Sub cmdBotao_GotFocus(sender As Object, e As EventArgs) Handles cmdBotao1.GotFocus, cmdBotao2.GotFocus, cmdBotao3.GotFocus
        PDV.InverteCorBotao(CType(sender, Namtuk.MyCommandButtonNET))
    End Sub

    Private Sub cmdBotao_LostFocus(sender As Object, e As EventArgs) Handles cmdBotao1.LostFocus, cmdBotao2.LostFocus, cmdBotao3.LostFocus
        PDV.InverteCorBotao(CType(sender, Namtuk.MyCommandButtonNET))
    End Sub

#End Region

#End Region

#Region "Funções"

    ''' <summary>
    ''' Shows one button per answer of the kind, in the order the callers' default-button numbers
    ''' assume (e.g. MensagemOkCancelar with 2 focuses Cancelar, MensagemYesNoCancel with 3 focuses
    ''' Cancelar), and makes Escape press the button whose answer means "no".
    ''' </summary>
    Private Sub MontaBotoes()
        Dim lRespostas As New List(Of KeyValuePair(Of String, DialogResult))
        Dim lRespostaEscape As DialogResult = DialogResult.None

        Select Case fTipoMensagem
            Case TipoMensagem.MensagemOk
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("OK", DialogResult.OK))
                lRespostaEscape = DialogResult.OK
            Case TipoMensagem.MensagemYesNo
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Sim", DialogResult.Yes))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Não", DialogResult.No))
                lRespostaEscape = DialogResult.No
            Case TipoMensagem.MensagemOkCancelar
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("OK", DialogResult.OK))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Cancelar", DialogResult.Cancel))
                lRespostaEscape = DialogResult.Cancel
            Case TipoMensagem.MensagemYesNoCancel
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Sim", DialogResult.Yes))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Não", DialogResult.No))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Cancelar", DialogResult.Cancel))
                lRespostaEscape = DialogResult.Cancel
            Case TipoMensagem.RepetirCancelar
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Repetir", DialogResult.Retry))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Cancelar", DialogResult.Cancel))
                lRespostaEscape = DialogResult.Cancel
            Case TipoMensagem.MensagemImpressaoCupom
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Imprimir", DialogResult.Yes))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Visualizar", DialogResult.OK))
                lRespostas.Add(New KeyValuePair(Of String, DialogResult)("Não", DialogResult.No))
                lRespostaEscape = DialogResult.No
            Case Else
                ' Mensagem and AbrirFechar have no buttons.
        End Select

        Dim lTodos() As Namtuk.MyCommandButtonNET = {cmdBotao1, cmdBotao2, cmdBotao3}

        fBotoes.Clear()
        For lIndice As Integer = 0 To lTodos.Length - 1
            If lIndice < lRespostas.Count Then
                lTodos(lIndice).Text = lRespostas(lIndice).Key
                lTodos(lIndice).DialogResult = lRespostas(lIndice).Value
                lTodos(lIndice).Visible = True
                fBotoes.Add(lTodos(lIndice))
            Else
                lTodos(lIndice).Visible = False
            End If
        Next

        If fBotoes.Count = 0 Then
            pnBotoes.Visible = False
            fBotaoPadrao = Nothing
            Exit Sub
        End If

        If fDefaultButton >= 1 And fDefaultButton <= fBotoes.Count Then
            fBotaoPadrao = fBotoes(fDefaultButton - 1)
        Else
            fBotaoPadrao = fBotoes(0)
        End If
        AcceptButton = fBotaoPadrao

        ' Each button already has its own DialogResult, so CancelButton does not change it.
        For Each lBotao As Namtuk.MyCommandButtonNET In fBotoes
            If lBotao.DialogResult = lRespostaEscape Then
                CancelButton = lBotao
                Exit For
            End If
        Next

        PosicionaBotoes()
    End Sub

    ''' <summary>Centres the visible buttons in the bottom band.</summary>
    Private Sub PosicionaBotoes()
        Const lEspaco As Integer = 14
        Dim lLarguraTotal As Integer = 0

        For Each lBotao As Namtuk.MyCommandButtonNET In fBotoes
            lLarguraTotal += lBotao.Width
        Next
        lLarguraTotal += lEspaco * (fBotoes.Count - 1)

        Dim lX As Integer = (pnBotoes.ClientSize.Width - lLarguraTotal) \ 2
        For lIndice As Integer = 0 To fBotoes.Count - 1
            fBotoes(lIndice).Location = New Point(lX, (pnBotoes.ClientSize.Height - fBotoes(lIndice).Height) \ 2)
            fBotoes(lIndice).TabIndex = lIndice
            lX += fBotoes(lIndice).Width + lEspaco
        Next
    End Sub

    ''' <summary>
    ''' Makes the message area tall enough for the whole text, word-wrapped at the label's width,
    ''' but never taller than the screen allows, and centres the box again. Runs from Load, after
    ''' the form has been scaled to the screen's font.
    ''' </summary>
    Private Sub AjustaTamanho()
        Dim lLargura As Integer = lblMensagem.ClientSize.Width - lblMensagem.Padding.Horizontal
        Dim lAlturaTexto As Integer = TextRenderer.MeasureText(lblMensagem.Text, lblMensagem.Font, New Size(lLargura, Integer.MaxValue), TextFormatFlags.WordBreak).Height

        ' GDI and GDI+ measure differently (and Mono differs again), so the larger of the two
        ' is taken, plus one line of slack.
        Using lGraphics As Graphics = lblMensagem.CreateGraphics()
            lAlturaTexto = Math.Max(lAlturaTexto, CInt(Math.Ceiling(lGraphics.MeasureString(lblMensagem.Text, lblMensagem.Font, lLargura).Height)))
        End Using
        lAlturaTexto += lblMensagem.Font.Height

        Dim lAlturaBotoes As Integer = If(pnBotoes.Visible, pnBotoes.Height, 0)
        Dim lAlturaMensagem As Integer = Math.Max(fAlturaMinimaMensagem, lAlturaTexto + lblMensagem.Padding.Vertical)
        Dim lArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Dim lAlturaMaxima As Integer = lArea.Height - (Height - ClientSize.Height) - Padding.Vertical - lblTitulo.Height - lAlturaBotoes

        If lAlturaMensagem > lAlturaMaxima Then lAlturaMensagem = lAlturaMaxima

        ClientSize = New Size(ClientSize.Width, Padding.Vertical + lblTitulo.Height + lAlturaMensagem + lAlturaBotoes)

        StartPosition = FormStartPosition.Manual
        Location = New Point(lArea.Left + (lArea.Width - Width) \ 2, lArea.Top + (lArea.Height - Height) \ 2)
    End Sub

#End Region

End Class
