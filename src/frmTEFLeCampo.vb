' Collects one typed value for a TEF step and reports the outcome through the shared pbTef object.
' glTETContinua is set to 1 for Previous, -1 for Cancel or Escape, and 0 on a successful confirm,
' when glTEFBuffer also receives the value. Confirmar is reached from the Confirm button, F3 on
' the form, or Enter in the text box. The caller must set pbTef, TamMin and TipoCampo before the
' form is used, because the button and key handlers read them.
Imports TextBox.Net
Imports SQLiteData

Public Class frmTEFLeCampo
    ''' <summary>
    ''' Minimum accepted length, and also the zero-padding width for integer fields.
    ''' </summary>
    Public TamMin As Long
    Public TamMax As Long
    ''' <summary>
    ''' Separate from txtCampo.TipoCampo; the value 500 turns on the supervisor lookup.
    ''' </summary>
    Public TipoCampo As Long
    Public pbTef As TEFDedicado

    Private Sub cmdAnterior_Click(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        pbTef.glTETContinua = CLng("1")
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        pbTef.glTETContinua = CLng("-1")
        Me.Close()
    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Confirmar()
    End Sub

    Sub Confirmar()
        Dim vRst As RecordsetSQLite
        Dim StrAux As String

        vRst = New RecordsetSQLite
        If Not txtCampo.Verifica Then Exit Sub
        ' Integer fields are zero-padded to TamMin digits, e.g. TamMin 4 turns "37" into "0037".
        ' This means the length check below can only reject text from the other branch.
        If txtCampo.TipoCampo = 1 And txtCampo.CasasDecimais = 0 Then
            StrAux = Format(CDbl(txtCampo.Text), New String("0"c, CInt(TamMin)))
        Else
            StrAux = txtCampo.Text
        End If
        ' Short input resets the field to its default and reselects it so the user types again.
        If Len(StrAux) < TamMin Then
            txtCampo.SetaPadrao()
            txtCampo.SelecionaTexto()
            txtCampo.Focus()
            Exit Sub
        End If
        If TipoCampo = 500 Then
            ' The text goes unquoted into the query below, so only numeric input reaches it.
            If Not IsNumeric(txtCampo.Text) Then
                MsgBox("Código do Supervisor Inválido!", vbInformation, "TEF")
                txtCampo.SetaPadrao()
                txtCampo.SelecionaTexto()
                txtCampo.Focus()
                Exit Sub
            End If
            vRst.Open("select * from operador where codigo = " + txtCampo.Text, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            ' No matching row and a row whose super flag is 0 are rejected separately. Both keep
            ' the form open.
            If vRst.EOF Then
                MsgBox("Código do Supervisor não Cadastrado no Sistema!", vbInformation, "TEF")
                txtCampo.SelecionaTexto()
                txtCampo.Focus()
                Exit Sub
            Else
                If vRst("super") = 0 Then
                    MsgBox("Código informado não é Supervisor!", vbInformation, "TEF")
                    txtCampo.SelecionaTexto()
                    txtCampo.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' The value gets a trailing Chr(0) and is passed through glCommander.CFixo with 20000 and
        ' "T" before being stored.
        pbTef.glTEFBuffer = glCommander.CFixo(StrAux & Chr(0), 20000, "T")
        ' Setting 0 after the buffer is filled tells the caller the step succeeded.
        pbTef.glTETContinua = CLng("0")
        Me.Close()
    End Sub

    Private Sub frmTEFLeCampo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then
            Confirmar()
        End If
        If e.KeyCode = Keys.Escape Then
            pbTef.glTETContinua = CLng("-1")
            Me.Close()
        End If
    End Sub

    Private Sub frmTEFLeCampo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = glCaldaRioCor
        lblTitulo.BackColor = glCaldaRioCor
        txtCampo.ForeColor = glCaldaRioCorItens
        SetaCorBotao(cmdConfirmar)
        InverteCorBotao(cmdConfirmar)
        SetaCorBotao(cmdAnterior)
        InverteCorBotao(cmdAnterior)
        SetaCorBotao(cmdCancelar)
        InverteCorBotao(cmdCancelar)
        AbrirTecladoVirtual()

    End Sub

    Private Sub frmTEFLeCampo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FecharTecladoVirtual()
        ' The form is disposed explicitly once it has closed.
        MyBase.Dispose()
    End Sub

    Private Sub txtCampo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCampo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Confirmar()
        End If

    End Sub

    ''' <summary>
    ''' Each GotFocus/LostFocus pair calls InverteCorBotao, so the colours flip on entry and flip
    ''' back on exit.
    ''' </summary>
    Private Sub cmdConfirmar_GotFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.GotFocus
        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdConfirmar_LostFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.LostFocus
        InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        InverteCorBotao(cmdCancelar)

    End Sub

    Private Sub cmdAnterior_GotFocus(sender As Object, e As EventArgs) Handles cmdAnterior.GotFocus
        InverteCorBotao(cmdAnterior)

    End Sub

    Private Sub cmdAnterior_LostFocus(sender As Object, e As EventArgs) Handles cmdAnterior.LostFocus
        InverteCorBotao(cmdAnterior)

    End Sub

    ''' <summary>
    ''' Clicking the field reopens the virtual keyboard.
    ''' </summary>
    Private Sub txtCampo_Click(sender As Object, e As EventArgs) Handles txtCampo.Click
        AbrirTecladoVirtual()

    End Sub
End Class
