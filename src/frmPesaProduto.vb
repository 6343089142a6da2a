Option Explicit On

''' <summary>
''' Registers the gross weight of a product that has none (self-checkout, after a supervisor
''' login). The weight arrives as the raw field value, which may be NULL. The weight typed in kg
''' is written to the back office's Produto, as frmAlterarPeso writes it, and reaches this
''' terminal with the next carga.
''' </summary>
Public Class frmPesaProduto

    ''' <summary>
    ''' The product code, shown in the message and used as the key of the UPDATE.
    ''' </summary>
    Private fProduto As Long

    Public Sub New(ByVal byProduto As Long, ByVal byPesoBruto As Object)
        InitializeComponent()

        fProduto = byProduto
        ' The raw field value can be NULL, so it goes through ValNull before it reaches the
        ' numeric box.
        txtPesoBruto.Value = PDV.glCommander.ValNull(byPesoBruto, "**")
    End Sub

    Private Sub frmPesaProduto_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor
        lblPesoBruto.ForeColor = PDV.glCaldaRioCorItens
        txtPesoBruto.ForeColor = PDV.glCaldaRioCorItens

        lblMensagem.Text = "Produto " & fProduto & " sem peso bruto"

        ' Each button is set up and then inverted, so both start in the outlined style. Each focus
        ' change inverts the button again, so the focused one shows filled; the GotFocus and
        ' LostFocus handlers must stay paired for this to hold.
        PDV.SetaCorBotao(cmdSalvar)
        PDV.InverteCorBotao(cmdSalvar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub frmPesaProduto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' The form is disposed on close, so each product that needs a weight gets a new form.
    ''' </summary>
    Private Sub frmPesaProduto_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles cmdSalvar.Click
        Dim rs As New CentralCompumate.Net.Recordset

        ' A zero or negative weight is refused. With MensagemOk, Escape on the message also
        ' answers OK.
        If CDbl(txtPesoBruto.Text) <= 0 Then
            PDV.MsgBoxNovo("Peso deve ser maior que zero.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            txtPesoBruto.Focus()
            Exit Sub
        End If

        rs.Add("", Nothing, CentralCompumate.Net.Recordset.TP.Texto)
        rs.Add("PesoBruto", CDbl(txtPesoBruto.Text), CentralCompumate.Net.Recordset.TP.Numero)
        ' This runs after PesoBruto is added and before Update(False) builds the SET clause, so
        ' whatever it adds to rs is written with the weight.
        PDV.glCommander.AtribuirDataOperador(rs)
        ' The update goes to the GERAL service, not to the terminal's local database. fProduto is
        ' a Long, so the WHERE clause compares it as a number.
        Service.ExecuteService("UPDATE Produto " & rs.Update(False) & " WHERE Codigo = " & fProduto, "GERAL", Guid.NewGuid, False, True)

        Me.Close()
    End Sub

    Private Sub cmdSalvar_GotFocus(sender As Object, e As EventArgs) Handles cmdSalvar.GotFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdSalvar.LostFocus
        PDV.InverteCorBotao(cmdSalvar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    ''' <summary>
    ''' On the touch screen, tapping the field opens the numeric keypad, which types into
    ''' txtPesoBruto.
    ''' </summary>
    Private Sub txtPesoBruto_Click(sender As Object, e As EventArgs) Handles txtPesoBruto.Click
        PDV.AbrirTecladoNumerico(True, "Digite o peso", txtPesoBruto)
    End Sub

End Class
