''' <summary>
''' On-screen numeric keypad dialog that builds a value in txtTela from button presses or the Enter
''' key, then publishes it in pbTela and closes itself. The constructor picks decimal mode, which
''' shows the comma key and forces two decimals on confirm, or integer mode, which widens the zero
''' key and may start a serial barcode polling timer. While the dialog is open, Load turns the
''' cashier form's serial timer off and FormClosed turns it back on. pbFechouComAsterisco tells the
''' caller that the asterisk key confirmed.
''' </summary>
Public Class frmTecladoNumerico
    Dim fVirgula As Boolean
    Dim fAuxLeitor As String
    Public pbFechouComAsterisco As Boolean = False
    Public Sub New(byVirgula As Boolean, byTitulo As String, Optional byAsterico As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.BackColor = glCaldaRioCor
        fVirgula = byVirgula
        If fVirgula = False Then
            Me.cmdVirgula.Visible = False
            Me.cmd0.Width = 288
            ' Serial polling starts only in integer mode, and only when the terminal setting
            ' equals 1.
            If glTblPDVTerminal("UsarLeitorBarrasSerial") = 1 Then
                Me.TimerLeitorSerial.Enabled = True
            End If

        End If
        If byAsterico = False Then
            Me.cmdAsterisco.Visible = False
            ' The confirm button grows upward into the asterisk key's slot. Height is computed
            ' before Top moves because it uses the old Top.
            Me.cmdConfirmar.Height = Me.cmdConfirmar.Height + (Me.cmdConfirmar.Top - Me.cmdAsterisco.Top)
            Me.cmdConfirmar.Top = Me.cmdAsterisco.Top
        End If
        lblTitulo.Text = byTitulo


    End Sub
    ''' <summary>
    ''' Appends the given text, or for "Del" drops the last character. An empty display is left
    ''' unchanged.
    ''' </summary>
    Private Sub trataClique(ByVal byNumero As String)
        If byNumero <> "Del" Then
            txtTela.Text = txtTela.Text & byNumero
        Else
            If txtTela.Text <> "" Then txtTela.Text = Mid(txtTela.Text, 1, Len(txtTela.Text) - 1)

        End If

    End Sub
    Private Sub cmd9_Click(sender As Object, e As EventArgs) Handles cmd9.Click
        trataClique("9")
    End Sub

    Private Sub cmd8_Click(sender As Object, e As EventArgs) Handles cmd8.Click
        trataClique("8")
    End Sub

    Private Sub cmd7_Click(sender As Object, e As EventArgs) Handles cmd7.Click
        trataClique("7")
    End Sub

    Private Sub cmd6_Click(sender As Object, e As EventArgs) Handles cmd6.Click
        trataClique("6")
    End Sub

    Private Sub cmd5_Click(sender As Object, e As EventArgs) Handles cmd5.Click
        trataClique("5")
    End Sub

    Private Sub cmd4_Click(sender As Object, e As EventArgs) Handles cmd4.Click
        trataClique("4")
    End Sub

    Private Sub cmd3_Click(sender As Object, e As EventArgs) Handles cmd3.Click
        trataClique("3")
    End Sub

    Private Sub cmd2_Click(sender As Object, e As EventArgs) Handles cmd2.Click
        trataClique("2")
    End Sub

    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd1.Click
        trataClique("1")
    End Sub

    Private Sub cmd0_Click(sender As Object, e As EventArgs) Handles cmd0.Click
        trataClique("0")
    End Sub

    Private Sub cmdVirgula_Click(sender As Object, e As EventArgs) Handles cmdVirgula.Click
        ' Only one comma is allowed, so a second press is ignored.
        If InStr(txtTela.Text, ",") > 0 Then Exit Sub
        trataClique(",")
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        trataClique("Del")
    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        Confirmar()
    End Sub
    Public Sub Confirmar()
        If fVirgula Then
            ' Worked examples: "12" becomes "12,00", "12,5" becomes "12,50", "12," becomes "12,0",
            ' and "12,567" is cut to "12,56". Extra decimals are truncated, not rounded.
            If InStr(Me.txtTela.Text, ",") = 0 Then Me.txtTela.Text = Me.txtTela.Text & ",00"
            If Len(Mid(txtTela.Text, InStr(txtTela.Text, ","), Len(txtTela.Text))) < 3 Then Me.txtTela.Text = Me.txtTela.Text & "0"

            If Len(Mid(txtTela.Text, InStr(txtTela.Text, ","), Len(txtTela.Text))) > 3 Then Me.txtTela.Text = Mid(txtTela.Text, 1, InStr(txtTela.Text, ",")) & Mid(txtTela.Text, InStr(txtTela.Text, ",") + 1, 2)
            If Me.txtTela.Text = "" Then
                Me.txtTela.Text = "0,00"
            Else
                ' The text is parsed with the current culture and reformatted with N2, so pbTela
                ' holds two decimals plus group separators.
                pbTela = String.Format("{0:N2}", Double.Parse(Me.txtTela.Text))
            End If
        Else
            ' Integer mode passes the raw text through and may return an empty string.
            pbTela = Me.txtTela.Text

        End If
        ' Each way out closes before it disposes, so the dialog ends and its owner takes keys again.
        Me.Close()
        Me.Dispose()

    End Sub
    Public pbTela As String
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub TimerLeitorSerial_Tick(sender As Object, e As EventArgs) Handles TimerLeitorSerial.Tick
        If glTblPDVTerminal.EOF Then Exit Sub
        ' The setting is rechecked on every tick, with null read as "0", so clearing it stops
        ' reads while the form is open.
        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), "0") <> 1 Then Exit Sub
        Dim BufferLeitura As String = LeitorSerial.BuscaDadosLeitor
        ' Reads shorter than 15 characters are ignored here. The next tick reads again.
        If BufferLeitura <> "" And Len(BufferLeitura) >= 15 Then
            txtTela.Text = BufferLeitura
            ' The timer stops before the form closes, so no later tick can overwrite the captured
            ' code.
            Me.TimerLeitorSerial.Enabled = False
            pbTela = txtTela.Text
            Me.Close()
            Me.Dispose()


        End If
    End Sub

    Private Sub frmTecladoNumerico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The cashier form's reader timer must stay off while this dialog polls the same reader.
        ' FormClosed re-enables it.
        frmFrenteDeCaixaNova.LeitorSerialTimer.Enabled = False
    End Sub

    Private Sub frmTecladoNumerico_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        frmFrenteDeCaixaNova.LeitorSerialTimer.Enabled = True
    End Sub

    Private Sub txtTela_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTela.KeyPress
        If e.KeyChar = vbCr Then
            Confirmar()
        End If
    End Sub

    Private Sub cmdAsterisco_Click(sender As Object, e As EventArgs) Handles cmdAsterisco.Click
        ' The flag is set before Confirmar because Confirmar disposes the form. Callers read the
        ' public fields afterwards.
        pbFechouComAsterisco = True
        Confirmar()

    End Sub
End Class
