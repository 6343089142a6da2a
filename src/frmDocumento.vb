Option Explicit On

''' <summary>
''' Asks the customer document (CPF/CNPJ) of the sale. A typed document is checked with
''' VerificaCGC_CPF and handed to frmFrenteDeCaixaNova.ProcuraCliente, whose byDocumentoDesconto is
''' the Boolean given here: False (InformarCPFNaNota) sets the document of the note, DocumentoECF,
''' and the discount document only when there is none yet; True sets both. ProcuraCliente writes
''' them to the open sale, and the caller's MostraDados shows them.
''' </summary>
Public Class frmDocumento

    Private fDocumentoDesconto As Boolean

    Public Sub New(ByVal byDocumento As String, ByVal byDocumentoDesconto As Boolean)
        InitializeComponent()

        txtDocumento.Text = byDocumento
        fDocumentoDesconto = byDocumentoDesconto
    End Sub

    Private Sub frmDocumento_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor
        lblDocumento.ForeColor = PDV.glCaldaRioCorItens
        txtDocumento.ForeColor = PDV.glCaldaRioCorItens

        PDV.SetaCorBotao(cmdSalvar)
        PDV.InverteCorBotao(cmdSalvar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    ''' <summary>
    ''' KeyPreview lets Enter confirm while the text box has focus.
    ''' </summary>
    Private Sub frmDocumento_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then Gravacao()
    End Sub

    Private Sub frmDocumento_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Gravacao()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The buttons hand the focus back to the text box, so Enter always confirms the document.
    ''' </summary>
    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        PDV.InverteCorBotao(cmdSalvar)
        txtDocumento.Focus()
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
        txtDocumento.Focus()
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    ''' <summary>
    ''' An empty document closes with nothing changed. Only 11 digits (CPF) or 14 (CNPJ) are
    ''' taken, and VerificaCGC_CPF shows why a document fails.
    ''' </summary>
    Sub Gravacao()
        Dim lsDocumento As String = PDV.glCommander.SoNumeros(txtDocumento.Text, "")

        If lsDocumento = "" Then
            Me.Close()
            Exit Sub
        End If

        If Len(lsDocumento) <> 11 And Len(lsDocumento) <> 14 Then
            PDV.MsgBoxNovo("CPF/CNPJ inválido", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtDocumento.Focus()
            Exit Sub
        End If

        If VerificaCGC_CPF(If(Len(lsDocumento) = 11, 1, 0), lsDocumento) = False Then
            txtDocumento.Focus()
            Exit Sub
        End If

        frmFrenteDeCaixaNova.ProcuraCliente(lsDocumento, fDocumentoDesconto)
        Me.Close()
    End Sub

    Private Sub txtDocumento_Click(sender As Object, e As EventArgs) Handles txtDocumento.Click
        PDV.AbrirTecladoNumerico(False, "Digite o CPF/CNPJ", txtDocumento)
    End Sub

End Class
