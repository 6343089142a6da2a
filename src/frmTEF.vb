Option Explicit On

''' <summary>
''' The TEF operation dialog of the SiTef / file-exchange engine (module TEF): the sale's card and
''' PIX lines (LayPagamento.Finalizar), title payment (PDV.AbreTEF), confirmation after the NFC-e
''' (NFCe.FecharCupom), the management menu (frmTEFTransacaoGerencial) and the test button of
''' frmNFCeManutencao. It runs its action once shown, shows the engine's messages meanwhile
''' (TEF.TEFSetaMensagem) and ends with OK when the action succeeded.
''' </summary>
Public Class frmTEF

    ''' <summary>
    ''' What the dialog does; EfetuarOperacao is the sale's card and PIX lines.
    ''' </summary>
    Public Enum TEFAcao
        PagamentoTitulo
        ConcluirOperacao
        Administrativo
        Recebimento
        Bancario
        Recarga
        Teste
        EfetuarOperacao
    End Enum

    ''' <summary>SiTef function codes: generic payment, PIX, management menu, communication test, bill payment, phone recharge.</summary>
    Private Const FuncaoPagamento As Integer = 0, FuncaoPix As Integer = 122, FuncaoAdministrativo As Integer = 110,
        FuncaoTeste As Integer = 111, FuncaoBancario As Integer = 310, FuncaoRecarga As Integer = 314

    Private fAcao As TEFAcao
    Private fPix As Boolean

    ''' <summary>
    ''' The TEF transaction control. PDV.AbreTEF sets it before ShowDialog and reads it back only
    ''' when the dialog ends with OK.
    ''' </summary>
    Public Property pbControleTEFTransacao As String = ""

    ''' <summary>
    ''' Every caller passes "" for the two strings, so what they carry is not known from the callers.
    ''' byPix is True for a payment condition whose name contains PIX.
    ''' </summary>
    Public Sub New(ByVal byAcao As TEFAcao, ByVal byParametro1 As String, ByVal byParametro2 As String, ByVal byPix As Boolean)
        InitializeComponent()

        fAcao = byAcao
        fPix = byPix
    End Sub

    Private Sub frmTEF_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCorItens
        lblTitulo.Text = "TEF"
        lblMensagem.Text = "Aguarde..."
        TEF.glTEFMudouMensagem = False
    End Sub

    Private Sub frmTEF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim vpSucesso As Boolean

        TimerMensagem.Start()
        PDV.DoEvents()
        Select Case fAcao
            Case TEFAcao.EfetuarOperacao
                vpSucesso = TEF.TEFEfetuarOperacaoNovo(Me)
            Case TEFAcao.ConcluirOperacao
                TEF.TEFConcluirOperacao()
                vpSucesso = True
            Case TEFAcao.PagamentoTitulo
                vpSucesso = Pagamento(glTEFValorRecebimento)
            Case TEFAcao.Recebimento
                glTEFValorRecebimento = 0
                frmTEFRecebimentoValor.pbOrigem = 0
                frmTEFRecebimentoValor.ShowDialog()
                vpSucesso = glTEFValorRecebimento > 0 AndAlso Pagamento(glTEFValorRecebimento)
            Case TEFAcao.Administrativo
                vpSucesso = Gerencial(FuncaoAdministrativo)
            Case TEFAcao.Bancario
                vpSucesso = Gerencial(FuncaoBancario)
            Case TEFAcao.Recarga
                vpSucesso = Gerencial(FuncaoRecarga)
            Case TEFAcao.Teste
                vpSucesso = Gerencial(FuncaoTeste)
        End Select
        TimerMensagem.Stop()

        Me.DialogResult = If(vpSucesso, DialogResult.OK, DialogResult.Cancel)
    End Sub

    ''' <summary>
    ''' A card or PIX payment not tied to a sale (origin 999999999), on the engine TEFVerificarTipo
    ''' picks: SiTef prints and confirms it at once; the file exchange does CRT and its CNF.
    ''' </summary>
    Private Function Pagamento(ByVal byValor As Decimal) As Boolean
        If Not TEF.TEFVerificarTipo(lblTitulo.Text, byValor) Then Return False

        If TEF.glTEF = TEF.TEFTipo.TEFSiTef Then
            Dim vpTEF As New TEFDedicado
            If Not vpTEF.TEFDedicadoComando(If(fPix, FuncaoPix, FuncaoPagamento), byValor, glNFCe_UltimaNota + 1, Today, TimeOfDay, glNomeOperador, "", "999999999", Me, pbControleTEFTransacao) Then Return False
            Return Confirmar(vpTEF, byValor)
        End If

        Dim vpControle As Long
        TEF.glTEFDiscadoRealizado = TEF.glTEF
        Pagamento = TefVRCRT("", 0, vpControle, byValor, 0, False, "999999999") AndAlso TefVRCRT("", 0, vpControle, byValor, 1, False, "999999999")
        TEF.glTEFDiscadoRealizado = 0
    End Function

    ''' <summary>A SiTef management function (menu, bill payment, recharge, test), printed and confirmed.</summary>
    Private Function Gerencial(ByVal byFuncao As Integer) As Boolean
        Dim vpTEF As New TEFDedicado
        If Not vpTEF.TEFDedicadoComando(byFuncao, "", glNFCe_UltimaNota + 1, Today, TimeOfDay, glNomeOperador, "", "", Me, pbControleTEFTransacao) Then Return False
        Return Confirmar(vpTEF, 0)
    End Function

    ''' <summary>Prints the receipts of a SiTef transaction and confirms it; a failed print undoes it.</summary>
    Private Function Confirmar(ByVal byTEF As TEFDedicado, ByVal byValor As Decimal) As Boolean
        TEF.glTEFs.Add(byTEF, Guid.NewGuid.ToString)
        If Not byTEF.TEFDedicadoImprime(False, byValor) Then
            TEF.TEFAbortar(True)
            Return False
        End If
        TEF.TEFConfirmar()
        Return True
    End Function

    ''' <summary>Shows what the engine last set with TEFSetaMensagem.</summary>
    Private Sub TimerMensagem_Tick(sender As Object, e As EventArgs) Handles TimerMensagem.Tick
        If TEF.glTEFMudouMensagem Then
            TEF.glTEFMudouMensagem = False
            If TEF.glTEFTitulo <> "" Then lblTitulo.Text = TEF.glTEFTitulo
            lblMensagem.Text = TEF.glTEFMensagem & If(TEF.glTEFPix, vbNewLine & TEF.glTEFPixQRCode, "")
        End If
    End Sub

    ''' <summary>ESC asks the engine to stop while it waits (TEFDedicado reads glTEFESC).</summary>
    Private Sub frmTEF_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape And TEF.glTEFBloquear Then TEF.glTEFESC = 27
    End Sub

End Class
