' Asks the self-checkout customer whether to give a CPF/CNPJ and, on yes, collects it through
' on-screen keys or the keyboard. The constructor stores two flags: fSomenteDocumento picks which
' keypad appears, and fDocumentoDesconto is passed unchanged to
' frmFrenteDeCaixaNova.ProcuraCliente. Load shows only the question; cmdSim_Click then reveals the
' box, the keypad and the confirm and cancel buttons. Key buttons append their captions and the
' delete keys trim the last character. Confirmation reduces the text with glCommander.SoNumeros,
' and only a result that passes the length test and ProcuraCliente updates the checkout and closes
' the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentoSelfCheckout
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even when disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only when
            ' the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMensagem As Label
    Friend WithEvents pnTeclado As Panel
    ''' <summary>
    ''' Numeric keypad keys; cmdTecla_Click appends each key's caption, so the label decides the
    ''' character typed.
    ''' </summary>
    Friend WithEvents cmd0 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd3 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd6 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd5 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd4 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdDel As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd9 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd8 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd7 As Namtuk.MyCommandButtonNET
    Friend WithEvents lblPergunta As System.Windows.Forms.Label
    Friend WithEvents pnCabecalho As System.Windows.Forms.Panel
    Friend WithEvents txtDocumento As MaskedTextBox
    Friend WithEvents TimerLoad As Timer
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSim As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdNao As Namtuk.MyCommandButtonNET
    Friend WithEvents pnRodaPe As Panel
    Friend WithEvents pnTecladoAlfa As Panel
    ''' <summary>
    ''' Letter keypad keys share the numeric keys' handler, and cmdAlfaDEL shares cmdDel's.
    ''' </summary>
    Friend WithEvents cmdAlfa1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaP As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaO As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaI As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaU As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaY As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaT As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaR As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaE As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaW As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaQ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa0 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa9 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa8 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa7 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa6 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa5 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa4 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa3 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaL As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaK As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaJ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaH As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaG As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaF As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaD As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaS As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaA As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaDEL As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaM As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaN As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaB As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaV As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaC As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaX As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaZ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdTrocaTeclado As Namtuk.MyCommandButtonNET

    ''' <summary>
    ''' Read only when it is handed to ProcuraCliente in cmdConfirmar_Click.
    ''' </summary>
    Private fDocumentoDesconto As Boolean
    ''' <summary>
    ''' True shows only the numeric keypad and hides the switch key; False starts on the letters.
    ''' </summary>
    Private fSomenteDocumento As Boolean

    ''' <summary>
    ''' The only caller (frmInicarVendaSelf.InformarDocumento) passes (True, True), so the order of
    ''' the two flags is assumed to follow the fields above.
    ''' </summary>
    Public Sub New(ByVal byDocumentoDesconto As Boolean, ByVal bySomenteDocumento As Boolean)
        InitializeComponent()

        ' Stored after InitializeComponent and read only by later event handlers, so Load and the
        ' clicks see the values given here.
        fDocumentoDesconto = byDocumentoDesconto
        fSomenteDocumento = bySomenteDocumento
    End Sub

    ''' <summary>
    ''' The question first (Sim / Não); Sim shows the document with the numeric keypad when only a
    ''' document is asked, else with the letters and the key that switches to the numbers.
    ''' </summary>
    Private Sub frmDocumentoSelfCheckout_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Clearing first leaves the header panel holding just the new layCabeçalho.
        pnCabecalho.Controls.Clear()
        pnCabecalho.Controls.Add(New layCabeçalho(False))
        ' These stay hidden until cmdSim_Click, and KeyDown tells the question stage from the
        ' entry stage by cmdSim.Visible.
        cmdConfirmar.Visible = False
        cmdCancelar.Visible = False
        cmdTrocaTeclado.Visible = False
    End Sub

    Private Sub cmdSim_Click(sender As Object, e As EventArgs) Handles cmdSim.Click
        lblPergunta.Visible = False
        cmdSim.Visible = False
        cmdNao.Visible = False
        lblMensagem.Visible = True
        txtDocumento.Visible = True
        ' The keypad flags are set as opposites, so exactly one keypad shows;
        ' cmdTrocaTeclado_Click keeps that pairing.
        pnTeclado.Visible = fSomenteDocumento
        pnTecladoAlfa.Visible = Not fSomenteDocumento
        cmdConfirmar.Visible = True
        cmdCancelar.Visible = True
        cmdTrocaTeclado.Visible = Not fSomenteDocumento
        txtDocumento.Focus()
    End Sub

    ''' <summary>
    ''' Não and Cancelar both close without touching the sale, the same as Esc in KeyDown.
    ''' </summary>
    Private Sub cmdNao_Click(sender As Object, e As EventArgs) Handles cmdNao.Click, cmdCancelar.Click
        Close()
    End Sub

    ''' <summary>
    ''' A CPF (11 digits) or CNPJ (14) that ProcuraCliente accepts goes on the sale; any other is
    ''' refused and typed again.
    ''' </summary>
    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Dim vpDocumento As String = glCommander.SoNumeros(txtDocumento.Text, "")

        ' AndAlso means ProcuraCliente is called only for a length of 11 or 14: a 13-character
        ' result goes straight to the error without a lookup.
        If (Len(vpDocumento) = 11 Or Len(vpDocumento) = 14) AndAlso frmFrenteDeCaixaNova.ProcuraCliente(vpDocumento, fDocumentoDesconto) Then
            ' Reached only when ProcuraCliente returned True for this document.
            frmFrenteDeCaixaNova.MostraDados()
            Close()
        Else
            MsgBox("CPF/CNPJ inválido!", MsgBoxStyle.Critical, "Atenção")
            ' The whole entry is cleared, so the customer types the document again from the start.
            txtDocumento.Text = ""
            txtDocumento.Focus()
        End If
    End Sub

    Private Sub cmdTecla_Click(sender As Object, e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, cmd4.Click, cmd5.Click, cmd6.Click, cmd7.Click, cmd8.Click, cmd9.Click,
        cmdAlfa0.Click, cmdAlfa1.Click, cmdAlfa2.Click, cmdAlfa3.Click, cmdAlfa4.Click, cmdAlfa5.Click, cmdAlfa6.Click, cmdAlfa7.Click, cmdAlfa8.Click, cmdAlfa9.Click,
        cmdAlfaA.Click, cmdAlfaB.Click, cmdAlfaC.Click, cmdAlfaD.Click, cmdAlfaE.Click, cmdAlfaF.Click, cmdAlfaG.Click, cmdAlfaH.Click, cmdAlfaI.Click, cmdAlfaJ.Click,
        cmdAlfaK.Click, cmdAlfaL.Click, cmdAlfaM.Click, cmdAlfaN.Click, cmdAlfaO.Click, cmdAlfaP.Click, cmdAlfaQ.Click, cmdAlfaR.Click, cmdAlfaS.Click, cmdAlfaT.Click,
        cmdAlfaU.Click, cmdAlfaV.Click, cmdAlfaW.Click, cmdAlfaX.Click, cmdAlfaY.Click, cmdAlfaZ.Click
        ' The cast accepts any Control sender; with Text "12", a key captioned "7" gives "127".
        txtDocumento.Text &= CType(sender, Control).Text
        txtDocumento.Focus()
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click, cmdAlfaDEL.Click
        ' The guard is needed because Strings.Left throws ArgumentException on a length of -1 for
        ' empty text; "123" becomes "12".
        If txtDocumento.Text <> "" Then txtDocumento.Text = Strings.Left(txtDocumento.Text, Len(txtDocumento.Text) - 1)
        txtDocumento.Focus()
    End Sub

    ''' <summary>
    ''' Switches between the numeric keypad ("123") and the letters ("ABC").
    ''' </summary>
    Private Sub cmdTrocaTeclado_Click(sender As Object, e As EventArgs) Handles cmdTrocaTeclado.Click
        ' Flipping the letters first and then setting the numbers to the opposite keeps the two
        ' panels exclusive even if both were hidden.
        pnTecladoAlfa.Visible = Not pnTecladoAlfa.Visible
        pnTeclado.Visible = Not pnTecladoAlfa.Visible
        ' The caption names the keypad the next press will show: "123" while the letters are on
        ' screen.
        cmdTrocaTeclado.Text = If(pnTecladoAlfa.Visible, "123", "ABC")
    End Sub

    ''' <summary>
    ''' Enter answers Sim to the question and then confirms; Esc leaves without a document.
    ''' </summary>
    Private Sub frmDocumentoSelfCheckout_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Esc closes at either stage without setting a document.
        If e.KeyCode = Keys.Escape Then
            Close()
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from also reaching the focused control.
            e.SuppressKeyPress = True
            ' KeyEventArgs derives from EventArgs, so e can be passed on; the first Enter opens
            ' the entry and the next one confirms it.
            If cmdSim.Visible Then cmdSim_Click(cmdSim, e) Else cmdConfirmar_Click(cmdConfirmar, e)
        End If
    End Sub
End Class
