Imports System.Windows.Forms
Imports CaldaRio.PDV

Partial Public Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    Sub New(byNomeTela As String)
        InitializeComponent()
        fNomeTela = byNomeTela
        CarregaTela()
    End Sub


    Private Sub frmTeclasAtalho_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmTeclasAtalho_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Up arrow is skipped when a TextBoxEx has focus, so that box keeps the key and setPosUp
        ' is not called.
        If e.KeyCode = Keys.Up Then

            If TypeOf Me.ActiveControl Is TextBox.Net.TextBoxEx Then
                Exit Sub
            End If

            setPosUp()
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape closes the form, which also runs the FormClosing handler above.
            Me.Close()
        Else
            ' CStr on a Keys value gives its numeric code, so F1 is passed as "112".
            ProcessaEvento(CStr(e.KeyCode))
        End If

    End Sub

End Class
