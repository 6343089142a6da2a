' Runs a sales terminal window: the constructor reads the image-sync setting, swaps in a new
' header control and applies the configured colors. Each activation turns on the serial barcode
' timer when the terminal enables that reader, but only the first starts TimerLoad. Closing may be
' cancelled by the unprinted-CPF coupon check; otherwise it shuts down the scales, serial reader
' and pole display and ends the application.
Imports System.Windows.Forms

Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    Private WithEvents lblPasseProduto As System.Windows.Forms.Label

    Private fAtivo As Boolean = False
    Private fTerminouTimer As Boolean = False
    Private fSolicitarDesconto As Boolean = False

    Private fPosicaoProxItemGrid As Integer = 1
    Public pbAlteracaoPreco As Boolean = False
    Public pbGelado As Boolean = False
    Public pbLayPagamento As New layPagamentoSelfCheckout

    Dim fGifAtivo As Boolean = False
    Dim fExibirImagens As Boolean = False

    Dim MSCommLeitorSerial As New System.IO.Ports.SerialPort

    Dim animatedImage As System.Drawing.Bitmap = My.Resources.BarcodeGIF
    Dim currentlyAnimating As Boolean = False

    Public Sub New()

        ' Chamada requerida pelo Windows Form Designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().
        fExibirImagens = CBool(GetSetting("Compumate", "CaldaRio", "SincronizarImagens", "False"))

        ' Clearing first keeps one header control in the panel instead of adding it beside what
        ' the designer placed there.
        Me.pnCabecalho.Controls.Clear()
        Me.pnCabecalho.Controls.Add(New layCabeçalho(False))

        pnItensCabecalho.BackColor = glCaldaRioCor

        lblVendedor.ForeColor = glCaldaRioCorItens
        lblCliente.ForeColor = glCaldaRioCorItens
        lblSubTotal.ForeColor = glCaldaRioCorItens
        lblTotal.ForeColor = glCaldaRioCorItens
        txtTotal.ForeColor = glCaldaRioCorItens
        lblQuantidade.ForeColor = glCaldaRioCorItens
        txtCodigo.ForeColor = glCaldaRioCorItens

    End Sub

    Private Sub frmFrenteDeCaixaNova_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The customer monitor mirrors the items and totals (AtualizaGrid, MostraDados); its Load
        ' moves it to the second screen.
        If glTemMonitorCliente Then frmMonitorCliente.Show()
    End Sub

    Private Sub frmFrenteDeCaixaNova_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Checked on every activation, so a timer stopped elsewhere is turned back on whenever the
        ' form regains focus while the terminal setting is 1.
        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), CStr(0)) = 1 And Not LeitorSerialTimer.Enabled Then
            LeitorSerialTimer.Enabled = True
        End If

        ' fAtivo makes TimerLoad start on the first activation only, not each time focus returns.
        If fAtivo Then Exit Sub

        fAtivo = True
        TimerLoad.Start()

    End Sub

    Private Sub frmFrenteDeCaixaNova_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Under Mono the Application.Exit at the end raises FormClosing again on this form; the
        ' close that called it does the work.
        If e.CloseReason = CloseReason.ApplicationExitCall Then Exit Sub

        ' The coupon check runs only after fTerminouTimer is set and the stored entry equals 0; a
        ' False result cancels the close and leaves every device running.
        If fTerminouTimer And glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("TerminalPDVFecharPDVComVendaAPrazoNaoEmitida", dbGeralLite), "**") = 0 Then
            If Not VerificaCuponsComCPFNaoImpresso() Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Errors are ignored so one device failing to shut down does not skip the others or
        ' Application.Exit.
        On Error Resume Next

        If pbBalanca = 1 Then

            Balanca.FinalizaBalanca(BalancaTimer, Me, False)

        End If

        If pbBalancaSelfCheckout = 1 Then

            PDV.glBalancaSelfCheckout.FinalizaBalanca()

        End If

        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), CStr(0)) = 1 Then
            LeitorSerial.FinalizaLeitor()
        End If

        PosteSelfCheckout.FinalizaPoste()

        On Error GoTo 0

        Application.Exit()

    End Sub

End Class
