Imports System.Windows.Forms

Imports CentralCompumate.Net.clsCentralCompumate

Imports CentralNFe.Net
Imports CentralNFe.Services

Imports System.Windows.Forms.Control

Imports System.Xml.Serialization
Imports RestSharp
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Web
Imports System.Net.Mail
Imports CentralPix.Net
Imports System.Net.NetworkInformation
Imports System.ComponentModel.DataAnnotations

Partial Public Class frmCliente
    Inherits System.Windows.Forms.Form

    Private Sub txtDocumento_GotFocus(sender As Object, e As EventArgs) Handles txtDocumento.GotFocus

        ' The mask is refreshed only when this field gets focus, so a later change of document
        ' type applies the next time the field is entered.
        VerificaDocumento()

    End Sub

    Private Sub VerificaDocumento()

        ' The first character of the chosen document type picks the mask: 1 for company, 2 for
        ' individual, 3 for a free-form document. Any other first character leaves the current
        ' mask unchanged.
        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = 1 Then

            ' The mask is assigned only when it differs, so re-entering the field with the same
            ' type does not reassign it.
            If txtDocumento.Mascara <> "__.___.___/____-__" Then

                txtDocumento.Mascara = "__.___.___/____-__"

            End If

        End If

        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = 2 Then

            If txtDocumento.Mascara <> "___.___.___-__" Then

                txtDocumento.Mascara = "___.___.___-__"

            End If

        End If
        ' Type 3 clears the text and caps the length only when switching away from a mask, so a
        ' free-form value already typed is kept. The cap of 18 equals the length of the company
        ' mask, "__.___.___/____-__".
        If Microsoft.VisualBasic.Left(cmbTipoDocumento.Text, 1) = 3 Then

            If txtDocumento.Mascara <> "" Then

                txtDocumento.Mascara = ""

                txtDocumento.Text = ""

                txtDocumento.MaxLength = 18

            End If

        End If

    End Sub

    Private Sub frmCliente_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires every time the form regains focus. This flag limits focusing and loading
        ' to the first activation, so returning to the form does not reload the record or move the
        ' cursor.
        If fAtivo = False Then

            fAtivo = True

            txtCodigo.Focus()

            ' The record is loaded only when another form opened this one and passed itself in.
            If pbFormOrigem Is Nothing = False Then

                'Chama o formulário iniciado com alguma informação que está aberta
                ProcessaEvento(113)

            End If

        End If

    End Sub

    Private Sub frmCliente_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Para tecnologia de teclado virtual é necessário fechar o formulário do teclado. Se o mesmo não for
        'fechado não será possível iniciar mais o formulário bem antes do sistema operacional ser reiniciado
        'O formulário para de funcionar quando está aberta e é apresentada uma mensagem de erro
        PDV.FecharTecladoVirtual()

        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The form's key dispatcher (key codes, as frmMotivo.ProcessaEvento). Activated sends 113
    ''' (F2) to load the record when another form opened this one.
    ''' </summary>
    Public Sub ProcessaEvento(ByVal KeyCode As Integer)
        Throw New NotImplementedException("Cliente: ProcessaEvento")
    End Sub

    ''' <summary>
    ''' Puts the customer on the current sale; frmOutrosDados calls it on the default instance with
    ''' (txtCliente.Text, 0) and stops when it returns False.
    ''' </summary>
    Public Function AtribuirCodigoCliente(ByVal byCodigo As String, ByVal byOpcao As Integer) As Boolean
        Throw New NotImplementedException("Cliente: AtribuirCodigoCliente")
    End Function

End Class
