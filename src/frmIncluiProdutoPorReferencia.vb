' Looks up a product by its reference text and adds it to the sale on frmFrenteDeCaixaNova. The
' on-screen keyboard opens on load and whenever the reference box is clicked. The Add button,
' Enter or F3 run Gravacao. Escape or Cancel close the dialog, and closing also closes the virtual
' keyboard and disposes the form.
Imports SQLiteData

Public Class frmIncluiProdutoPorReferencia
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BackColor = PDV.glCaldaRioCor
        lblTitulo.BackColor = PDV.glCaldaRioCor
        lblMensagem.ForeColor = PDV.glCaldaRioCor
        txtReferencia.ForeColor = PDV.glCaldaRioCorItens
        PDV.SetaCorBotao(cmdAdicionar)
        PDV.InverteCorBotao(cmdAdicionar)
        PDV.SetaCorBotao(cmdCancelar)
        PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmIncluiProdutoPorReferencia_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.Enter Then Gravacao()
    End Sub

    Private Sub frmIncluiProdutoPorReferencia_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FecharTecladoVirtual()
        Me.Dispose()
    End Sub

    Private Sub cmdAdicionar_Click(sender As Object, e As EventArgs) Handles cmdAdicionar.Click
        Gravacao()
    End Sub

    Private Sub cmdAdicionar_GotFocus(sender As Object, e As EventArgs) Handles cmdAdicionar.GotFocus
        InverteCorBotao(cmdAdicionar)
        ' Focus goes straight back to the reference box, so LostFocus fires at once and its
        ' InverteCorBotao call undoes this one.
        txtReferencia.Focus()
    End Sub

    Private Sub cmdSalvar_LostFocus(sender As Object, e As EventArgs) Handles cmdAdicionar.LostFocus
        InverteCorBotao(cmdAdicionar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        InverteCorBotao(cmdCancelar)
        txtReferencia.Focus()

    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        InverteCorBotao(cmdCancelar)
    End Sub

    Sub Gravacao()
        Dim rsProduto As New RecordsetSQLite
        ' Trimming before the check and the query stops surrounding spaces from preventing a
        ' match.
        txtReferencia.Text = Trim(txtReferencia.Text)
        If txtReferencia.Verifica = False Then Exit Sub

        ' UPPER on the column and UCase on the input make the match case-insensitive. Doubling
        ' quotes keeps a reference such as O'RING inside the literal as 'O''RING'.
        rsProduto.Open("SELECT Codigo FROM Produto WHERE UPPER(Referencia) = " & "'" & Replace(UCase(txtReferencia.Text), "'", "''") & "'", dbGeralLite, True)
        If rsProduto.EOF = False Then
            frmFrenteDeCaixaNova.txtCodigo.Text = rsProduto("Codigo")
            ' An empty string from AdicionarItem exits before SetaPadrao, so the typed reference
            ' stays in the box.
            If frmFrenteDeCaixaNova.AdicionarItem = "" Then
                Exit Sub
            End If
            txtReferencia.SetaPadrao()
        Else
            ' The not-found message repeats until the user answers OK; answering Cancel shows it
            ' again.
            Do
                If PDV.MsgBoxNovo("Produto não encontrado!", "Atenção", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                    txtReferencia.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtReferencia_Click(sender As Object, e As EventArgs) Handles txtReferencia.Click
        PDV.AbrirTecladoVirtual()
    End Sub

    Private Sub frmIncluiProdutoPorReferencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PDV.AbrirTecladoVirtual()
    End Sub
End Class
