Option Explicit On

''' <summary>
''' The TEF operation dialog of the SiTef / file-exchange engine (module TEF): title payment
''' (PDV.AbreTEF), confirmation after the NFC-e (NFCe.FecharCupom), the management menu
''' (frmTEFTransacaoGerencial) and the test button of frmNFCeManutencao. Shell for now: the job
''' belongs to a later issue.
''' </summary>
Public Class frmTEF

    ''' <summary>
    ''' What the dialog does. Only passed to the constructor, never stored, so the values only
    ''' need to be distinct.
    ''' </summary>
    Public Enum TEFAcao
        PagamentoTitulo
        ConcluirOperacao
        Administrativo
        Recebimento
        Bancario
        Recarga
        Teste
    End Enum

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
        Throw New NotImplementedException("TEF: " & fAcao.ToString())
    End Sub

End Class
