Option Explicit On

''' <summary>
''' Adds a contact (phone, WhatsApp, e-mail) to a customer (frmClienteContatos). Shell for now: the
''' job belongs to a later issue.
''' </summary>
Public Class frmClienteAdicionarContato

    ''' <summary>The country code as frmCliente.txtPais shows it.</summary>
    Public Property pbCodigoPais As String = ""
    Public Property pbCodCliente As Long

    Private Sub frmClienteAdicionarContato_Load(sender As Object, e As EventArgs) Handles Me.Load
        Throw New NotImplementedException("Cliente: adicionar contato")
    End Sub

End Class
