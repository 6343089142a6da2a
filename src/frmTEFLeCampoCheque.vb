''' <summary>
''' Lets the operator enter cheque data either as one free-text field or as separate components, and
''' hands the result to the TEF flow through `pbTef`. `cmdOK_Click` builds a prefixed string: "1:"
''' plus the free text, or "0:" plus the components as fixed-width digits. The string goes into
''' `pbTef.glTEFBuffer`. Each button or Escape sets `pbTef.glTETContinua` before closing: "0" to
''' continue, "1" to go back, "-1" to cancel. `Campos` runs on every text change and enables one
''' input group or the other. `pbTef` and `TamMin` must be set before the form is shown.
''' </summary>
Public Class frmTEFLeCampoCheque

    Public TamMin&
    Public TamMax&
    Public TipoCampo&
    Public pbTef As TEFDedicado

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Dim s$

        ' The free-text field wins whenever it is non-empty, and the component fields are then
        ' ignored.
        If txtCampo.Text <> "" Then
            s = "1:" & txtCampo.Text
        Else
            ' A failed `Verifica` leaves the form open without setting `glTETContinua`.
            If txtBanco.Verifica = False Then Exit Sub
            If txtAgencia.Verifica = False Then Exit Sub
            If txtContaCorrente.Verifica = False Then Exit Sub
            If txtCheque.Verifica = False Then Exit Sub
            ' For example, Comp 1, Banco 341, Agencia 12, C1 5, Conta 123, C2 0, Cheque 42 and C3
            ' 9 give "0:0013410012500000001230000429". The components part is always 29 digits.
            s = "0:" & Format(CDbl(txtComp.Text), "000") & Format(CDbl(txtBanco.Text), "000") & Format(CDbl(txtAgencia.Text), "0000") & Format(CDbl(txtC1.Text), "0") & Format(CDbl(txtContaCorrente.Text), "0000000000") & Format(CDbl(txtC2.Text), "0") & Format(CDbl(txtCheque.Text), "000000") & Format(CDbl(txtC3.Text), "0")
        End If

        ' The length includes the two-character prefix. A short entry resets the free-text field
        ' and moves focus to the first enabled input.
        If Len(s) < TamMin Then
            txtCampo.SetaPadrao()
            If txtCampo.Enabled = True Then
                txtCampo.Focus()
            Else
                If txtComp.Enabled = True Then
                    txtComp.Focus()
                Else
                End If
            End If
            Exit Sub
        End If
        ' The string is null-terminated before it is passed to `CFixo`, and "0" tells the caller
        ' to proceed with this buffer.
        pbTef.glTEFBuffer = PDV.glCommander.CFixo(s & Chr(0), 20000, "T")
        pbTef.glTETContinua = "0"

        Close()

    End Sub

    Private Sub cmdAnterior_Click(sender As System.Object, e As System.EventArgs) Handles cmdAnterior.Click
        ' "1" asks the caller to return to the previous step.
        pbTef.glTETContinua = "1"
        Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        pbTef.glTETContinua = "-1"
        Close()
        ' Opção Cancelar do operador, envia -1 para a PP
    End Sub

    Private Sub frmTEFLeCampoCheque_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape behaves exactly like `cmdCancelar`.
        If e.KeyCode = Keys.Escape Then
            pbTef.glTETContinua = "-1"
            Close()
        End If
    End Sub

    Sub Campos()

        ' If the free text is blank and every component is zero, all fields are enabled so either
        ' entry style can start.
        If Trim(txtCampo.Text) = "" And (CDbl(txtComp.Text) = 0 And CDbl(txtBanco.Text) = 0 And CDbl(txtAgencia.Text) = 0 And CDbl(txtC1.Text) = 0 And CDbl(txtContaCorrente.Text) = 0 And CDbl(txtC2.Text) = 0 And CDbl(txtCheque.Text) = 0 And CDbl(txtC3.Text) = 0) Then
            txtCampo.Enabled = True
            txtComp.Enabled = True
            txtBanco.Enabled = True
            txtAgencia.Enabled = True
            txtC1.Enabled = True
            txtContaCorrente.Enabled = True
            txtC2.Enabled = True
            txtCheque.Enabled = True
            txtC3.Enabled = True

        ElseIf (Trim(txtCampo.Text) = "" And (CDbl(txtComp.Text) > 0 Or CDbl(txtBanco.Text) > 0 Or CDbl(txtAgencia.Text) > 0 Or CDbl(txtC1.Text) > 0 Or CDbl(txtContaCorrente.Text) > 0 Or CDbl(txtC2.Text) > 0 Or CDbl(txtCheque.Text) > 0 Or CDbl(txtC3.Text) > 0)) Then

            ' Once any component is above zero while the free text is blank, the free-text field
            ' is locked.
            txtCampo.Enabled = False
            txtComp.Enabled = True
            txtBanco.Enabled = True
            txtAgencia.Enabled = True
            txtC1.Enabled = True
            txtContaCorrente.Enabled = True
            txtC2.Enabled = True
            txtCheque.Enabled = True
            txtC3.Enabled = True

        ElseIf Trim(txtCampo.Text) <> "" And (CDbl(txtComp.Text) = 0 And CDbl(txtBanco.Text) = 0 And CDbl(txtAgencia.Text) = 0 And CDbl(txtC1.Text) = 0 And CDbl(txtContaCorrente.Text) = 0 And CDbl(txtC2.Text) = 0 And CDbl(txtCheque.Text) = 0 And CDbl(txtC3.Text) = 0) Then

            ' If the free text is filled while all components are zero, the components are locked.
            ' When both hold values, no branch matches and the enabled states stay as they were.
            txtCampo.Enabled = True
            txtComp.Enabled = False
            txtBanco.Enabled = False
            txtAgencia.Enabled = False
            txtC1.Enabled = False
            txtContaCorrente.Enabled = False
            txtC2.Enabled = False
            txtCheque.Enabled = False
            txtC3.Enabled = False

        Else
        End If
    End Sub

    ''' <summary>
    ''' Every field's TextChanged calls `Campos`, so the lock updates after each keystroke.
    ''' </summary>
    Private Sub txtCampo_TextChanged(sender As Object, e As EventArgs) Handles txtCampo.TextChanged
        Call Campos()
    End Sub

    Private Sub txtComp_TextChanged(sender As Object, e As EventArgs) Handles txtComp.TextChanged
        Call Campos()
    End Sub

    Private Sub txtBanco_TextChanged(sender As Object, e As EventArgs) Handles txtBanco.TextChanged
        Call Campos()
    End Sub


    Private Sub txtAgencia_TextChanged(sender As Object, e As EventArgs) Handles txtAgencia.TextChanged
        Call Campos()
    End Sub

    Private Sub txtC1_TextChanged(sender As Object, e As EventArgs) Handles txtC1.TextChanged
        Call Campos()
    End Sub

    Private Sub txtContaCorrente_TextChanged(sender As Object, e As EventArgs) Handles txtContaCorrente.TextChanged
        Call Campos()
    End Sub


    Private Sub txtC2_TextChanged(sender As Object, e As EventArgs) Handles txtC2.TextChanged
        Call Campos()
    End Sub

    Private Sub txtCheque_TextChanged(sender As Object, e As EventArgs) Handles txtCheque.TextChanged
        Call Campos()
    End Sub

    Private Sub txtC3_TextChanged(sender As Object, e As EventArgs) Handles txtC3.TextChanged
        Call Campos()
    End Sub

End Class
