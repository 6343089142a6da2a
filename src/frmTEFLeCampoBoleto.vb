''' <summary>
''' Collects a bill barcode either as one free-typed line in txtCampo or as five numeric segment
''' boxes, and hands the result back through pbTef. Each exit path sets pbTef.glTETContinua before
''' closing: "0" after a valid entry, "1" from cmdAnterior, and "-1" from cmdCancelar or Escape. The
''' caller reads that flag, and glTEFBuffer on accept, after the form closes. Every text change
''' reruns Campos, which enables one entry mode and locks the other. pbTef must be assigned before
''' any button or key is used.
''' </summary>
Public Class frmTEFLeCampoBoleto
    ''' <summary>
    ''' The minimum length of the prefixed line built in cmdOK, counting its two-character prefix.
    ''' </summary>
    Public TamMin As Long
    Public TamMax As Long
    Public TipoCampo As Long
    Public pbTef As TEFDedicado
    Private Sub cmdAnterior_Click(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        pbTef.glTETContinua = "1"
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        pbTef.glTETContinua = "-1"
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim Linha As String
        Dim GTin As Long

        If txtCampo.Text <> "" Then
            ' The free-text field takes precedence, and the segment boxes are then ignored.
            Linha = "1:" + txtCampo.Text
        Else
            If Not txtT1.Verifica() Then Exit Sub
            If Not txtT2.Verifica() Then Exit Sub
            If Not txtT3.Verifica() Then Exit Sub
            If Not txtT4.Verifica() Then Exit Sub
            ' The segments are zero-padded to widths 10+11+11+1+14, giving 47 digits. For example,
            ' "123" in txtT1 becomes "0000000123".
            Linha = Format(CDbl(txtT1.Text), "0000000000") + Format(CDbl(txtT2.Text), "00000000000") + Format(CDbl(txtT3.Text), "00000000000") + Format(CDbl(txtC1.Text), "0") + Format(CDbl(txtT4.Text), "00000000000000")
            ' A True result from the validator is handled here as an invalid barcode.
            If TEFDedicado.ValidaCampoCodigoEmBarras(Linha, GTin) Then
                MsgBox("Código de barras Inválido!", MsgBoxStyle.Information, "TEF")
                If txtT1.Enabled Then txtT1.Focus() : Exit Sub
            End If
            ' The same 47 digits are rebuilt with the "0:" prefix, making 49 characters that mark
            ' segmented entry.
            Linha = "0:" + Format(CDbl(txtT1.Text), "0000000000") + Format(CDbl(txtT2.Text), "00000000000") + Format(CDbl(txtT3.Text), "00000000000") + Format(CDbl(txtC1.Text), "0") + Format(CDbl(txtT4.Text), "00000000000000")
        End If
        ' The length includes the prefix, so a typed "12345" counts as 7 against TamMin.
        If Len(Linha) < TamMin Then
            MsgBox("Informe no mínimo [" & TamMin & "] digitos.", MsgBoxStyle.Information, "TEF")
            If txtCampo.Enabled Then
                txtCampo.Focus()
            Else
                If txtT1.Enabled Then
                    txtT1.Focus()
                Else

                End If
            End If
            Exit Sub
        End If
        ' The line is null-terminated before being passed to CFixo, and the returned value becomes
        ' the TEF buffer the caller reads.
        pbTef.glTEFBuffer = PDV.glCommander.CFixo(Linha & Chr(0), 20000, "T")
        pbTef.glTETContinua = "0"
        Me.Close()

    End Sub

    Private Sub frmTEFLeCampoBoleto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            pbTef.glTETContinua = "-1"
            Me.Close()
        End If
    End Sub
    Public Sub Campos()
        ' The segment texts are compared with numbers through implicit conversion. When both modes
        ' are blank or zero, all fields are enabled.
        If Trim(txtCampo.Text) = "" And (txtT1.Text = 0 And txtT2.Text = 0 And txtT3.Text = 0 And txtC1.Text = 0 And txtT4.Text = 0) Then
            txtCampo.Enabled = True
            txtT1.Enabled = True
            txtT2.Enabled = True
            txtT3.Enabled = True
            txtC1.Enabled = True
            txtT4.Enabled = True
        Else
            ' Any positive segment locks out the free-text field.
            If Trim(txtCampo.Text) = "" And (txtT1.Text > 0 Or txtT2.Text > 0 Or txtT3.Text > 0 Or txtC1.Text > 0 Or txtT4.Text > 0) Then
                txtCampo.Enabled = False
                txtT1.Enabled = True
                txtT2.Enabled = True
                txtT3.Enabled = True
                txtC1.Enabled = True
                txtT4.Enabled = True
            Else
                ' Free text with all segments at zero locks the segments. If both modes hold
                ' content, the enabled states are left unchanged.
                If Trim(txtCampo.Text) <> "" And (txtT1.Text = 0 And txtT2.Text = 0 And txtT3.Text = 0 And txtC1.Text = 0 And txtT4.Text = 0) Then
                    txtCampo.Enabled = True
                    txtT1.Enabled = False
                    txtT2.Enabled = False
                    txtT3.Enabled = False
                    txtC1.Enabled = False
                    txtT4.Enabled = False
                Else

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each segment change re-evaluates which entry mode is active.
    ''' </summary>
    Private Sub txtT1_TextChanged(sender As Object, e As EventArgs) Handles txtT1.TextChanged
        Campos()
    End Sub

    Private Sub txtT2_TextChanged(sender As Object, e As EventArgs) Handles txtT2.TextChanged
        Campos()
    End Sub
    Private Sub txtT3_TextChanged(sender As Object, e As EventArgs) Handles txtT3.TextChanged
        Campos()
    End Sub
    Private Sub txtT4_TextChanged(sender As Object, e As EventArgs) Handles txtT4.TextChanged
        Campos()
    End Sub
    Private Sub txtC1_TextChanged(sender As Object, e As EventArgs) Handles txtC1.TextChanged
        Campos()
    End Sub

    Private Sub txtCampo_TextChanged(sender As Object, e As EventArgs) Handles txtCampo.TextChanged
        Campos()
    End Sub

    Private Sub frmTEFLeCampoBoleto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
