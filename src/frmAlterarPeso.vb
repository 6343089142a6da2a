Imports System.Drawing.Imaging
Public Class frmAlterarPeso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Latest scale reading, parsed from glPesoBalanca on each BalancaTimer tick and set to 0 when
    ''' that text is not numeric.
    ''' </summary>
    Private fPesoBalanca As Double
    Private fCodigoProduto As Integer
    ''' <summary>
    ''' Weight stored for the product at lookup; both save paths skip a new weight equal to this
    ''' value.
    ''' </summary>
    Private fPesoBruto As Double
    ''' <summary>
    ''' True only between a successful lookup in ProcuraProduto and the next Gravacao or LimpaCapos;
    ''' it gates both the Enter key path and the scale timer path, so nothing is written unless a
    ''' product is loaded.
    ''' </summary>
    Private fAlterarPeso As Boolean = False
    Private animatedImage As Bitmap = My.Resources.BarcodeGIF
    ''' <summary>
    ''' Makes sure ImageAnimator.Animate registers the GIF once, although Paint calls AnimateImage
    ''' on every repaint.
    ''' </summary>
    Private currentlyAnimating As Boolean = False

    Private Sub frmAlterarPeso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BackColor = glCaldaRioCor
        ' Assigning Checked fires chkGravarAutomatico_CheckedChanged when the value differs, which
        ' writes the same setting back.
        chkGravarAutomatico.Checked = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "CaldaRioAlterarPrecoAutomatico", dbGeralLite), 0)
        IniciaBalanca(BalancaTimer, Me)
        ' The barcode animation shows until ExibirImagemProduto finds the product's picture.
        AddHandler pbImagem.Paint, AddressOf pbImagem_Paint
        BalancaTimer.Start()
    End Sub

    Private Sub frmAlterarPeso_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Activated runs every time the form regains focus, so the timer is switched on only when
        ' the terminal uses a serial reader and the timer is still off.
        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) = 1 And LeitorSerialTimer.Enabled = False Then
            LeitorSerialTimer.Enabled = True
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        If e.KeyChar <> Chr(13) Then Exit Sub
        ProcuraProduto(txtCodigo.Text)
        ' With auto-save on, focus stays on the code box because the scale timer will do the
        ' saving; otherwise the user types the weight.
        If chkGravarAutomatico.Checked = False Then
            txtPesoBruto.Focus()
            txtPesoBruto.SelectAll()
        End If
    End Sub

    Private Function ProcuraProduto(byCodigoProduto As String) As Boolean
        Dim rs As New SQLiteData.RecordsetSQLite
        Dim Sql As String = ""
        ProcuraProduto = False
        ' Both the text box and the argument are cut down to digits, and an empty or zero code
        ' returns False with the display unchanged.
        txtCodigo.Text = glCommander.SoNumeros(txtCodigo.Text, "")
        byCodigoProduto = glCommander.SoNumeros(byCodigoProduto, "")
        If Len(glCommander.SoNumeros(byCodigoProduto, "")) = 0 Then Exit Function
        If (Not IsNumeric(txtCodigo.Text) Or CDbl(byCodigoProduto) = 0) Then Exit Function
        ' Trim removes the leading space that Str puts before a positive number.
        byCodigoProduto = Trim(Str(byCodigoProduto))
        ' Codes longer than six digits are treated as barcodes and mapped to a product code
        ' through ProdutoBarra. For example, "123" is used directly, while a 13-digit barcode is
        ' looked up and an unknown one clears the screen.
        If Len(byCodigoProduto) > 6 Then
            rs.OpenService("SELECT Produto FROM ProdutoBarra WHERE Barra = " + Trim(byCodigoProduto), "Produto", "GERAL", False, True)
            If rs.EOF Then LimpaCapos() : Exit Function
            byCodigoProduto = rs("Produto")
        End If

        Sql = "SELECT Produto.Nome, Produto.Unidade, Produto.PesoBruto, EXPrecoVenda"
        Sql += " FROM Produto"
        Sql += " WHERE Produto.Codigo = " + byCodigoProduto
        rs.OpenService(Sql, "Produto", "GERAL", False, True)
        If Not rs.EOF Then
            lblBalanca.Visible = True
            lblDescricao.Visible = True
            lblRS.Visible = True
            lblPreco.Visible = True
            lblUnidade.Visible = True
            lblUN.Visible = True
            Label2.Visible = True
            txtPesoBruto.Visible = True
            pbImagem.Visible = True

            lblDescricao.Text = rs("Nome")
            lblPreco.Text = "R$ " + Format(rs("EXPrecoVenda"), "0.00")
            lblUN.Text = rs("Unidade")
            txtPesoBruto.Text = Format(rs("PesoBruto"), "0.000")

            ExibirImagemProduto(CLng(byCodigoProduto))

            fCodigoProduto = CInt(byCodigoProduto)
            fPesoBruto = rs("PesoBruto")
            ' Setting this last arms saving only after all fields and the stored weight are
            ' filled.
            fAlterarPeso = True
        Else
            LimpaCapos()
        End If

    End Function

    Private Sub txtPesoBruto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPesoBruto.KeyPress
        If e.KeyChar = Chr(13) Then
            ' An empty box becomes 0, which then fails the positive-weight test, so nothing is
            ' saved.
            If Me.txtPesoBruto.Text = "" Then Me.txtPesoBruto.Text = 0
            ' Example: with a stored weight of 1.250, typing 1.250 or 0 does nothing, while typing
            ' 1.300 calls Gravacao.
            If IsNumeric(Me.txtPesoBruto.Text) AndAlso fAlterarPeso = True AndAlso fPesoBruto <> CDbl(Me.txtPesoBruto.Text) AndAlso CDbl(Me.txtPesoBruto.Text) > 0 Then
                Gravacao()
            End If
        End If
    End Sub

    Private Sub BalancaTimer_Tick(sender As Object, e As EventArgs) Handles BalancaTimer.Tick

        ' The reading used below comes from glPesoBalanca and glBalancaEstavel, not from
        ' lblBalanca.
        BuscaDadosBalanca(lblBalanca, glTblPDVTerminal("BalancaDivisao"), False)
        If IsNumeric(Trim(glPesoBalanca)) = False Then
            fPesoBalanca = 0
        Else
            fPesoBalanca = Trim(glPesoBalanca)
        End If

        ' The scale value is copied only when it is stable, positive, different from the stored
        ' weight and a product is loaded. Gravacao clears fAlterarPeso, so later ticks with the
        ' same reading do not write again.
        If glBalancaEstavel = True And fPesoBalanca > 0 And fPesoBalanca <> fPesoBruto And fAlterarPeso Then
            Me.txtPesoBruto.Text = glPesoBalanca
            Me.txtPesoBruto.SelectAll()
            If chkGravarAutomatico.Checked = True Then Gravacao()
        End If
    End Sub

    Private Sub Gravacao()
        Dim u As Guid = Guid.NewGuid
        Dim rs As New CentralCompumate.Net.Recordset
        rs.Add("", Nothing, CentralCompumate.Net.Recordset.TP.Texto)
        ' CDec fails on text that is not numeric; the Enter path checks IsNumeric first.
        rs.Add("PesoBruto", CDec(Me.txtPesoBruto.Text), CentralCompumate.Net.Recordset.TP.Padrao)

        glCommander.AtribuirDataOperador(rs)
        ' The output of rs.Update(False) sits between "UPDATE Produto" and the WHERE clause, so it
        ' supplies the SET part built from the fields added above.
        Service.ExecuteService("UPDATE Produto " + rs.Update(False) + " WHERE Codigo = " + CStr(fCodigoProduto), "GERAL", u, False, True)

        ' After a save the details are hidden and focus returns to the code box, ready for the
        ' next product.
        Me.LimpaCapos()
        Me.txtCodigo.Focus()
        Me.txtCodigo.SelectAll()
        fAlterarPeso = False
    End Sub

    Private Sub frmAlterarPeso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(27) Then
            ' Closed before it is disposed, so the dialog ends and the sale screen takes keys again.
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub chkGravarAutomatico_CheckedChanged(sender As Object, e As EventArgs) Handles chkGravarAutomatico.CheckedChanged
        ' The auto-save choice is saved on every toggle, so the next Load restores it.
        GravaEntradaPadraoSQLite(glCommander, "CaldaRioAlterarPrecoAutomatico", chkGravarAutomatico.Checked, dbGeralLite, 0)
    End Sub

    Public Sub ExibirImagemProduto(byProduto As Long)
        Dim rs As New SQLiteData.RecordsetSQLite
        ' On self-checkout terminals the lookup is skipped and the barcode animation keeps
        ' showing.
        If glTerminalSelfCheckout = 1 Then Exit Sub

        rs.Open("Select Arquivo from ProdutoArquivo where Codigo = " + CStr(byProduto), dbGeralLite, True, 0, 10, 0)

        If rs.EOF Then Exit Sub

        ' Only the thumbnail file is shown: the stored file name with a "tn_" prefix, inside
        ' ProdutoArquivo under glCommander.Path.
        If System.IO.File.Exists(glCommander.Path + "\ProdutoArquivo\tn_" & rs("Arquivo")) = False Then Exit Sub

        Try
            Dim img = Image.FromFile(glCommander.Path + "\ProdutoArquivo\tn_" & rs("Arquivo"))
            pbImagem.Image = img
        Catch ex As Exception
            pbImagem.Image = Nothing
        End Try
        pbImagem.Tag = ""
        pbImagem.SizeMode = PictureBoxSizeMode.CenterImage

        ' Without this handler, Paint would keep drawing the GIF over the loaded picture.
        RemoveHandler pbImagem.Paint, AddressOf pbImagem_Paint
    End Sub

    Private Sub pbImagem_Paint(sender As Object, e As PaintEventArgs)
        AnimateImage()
        ImageAnimator.UpdateFrames()
        ' The current GIF frame is stretched to the box's full size.
        e.Graphics.DrawImage(animatedImage, 0, 0, pbImagem.Width, pbImagem.Height)
    End Sub

    Public Sub AnimateImage()
        If Not currentlyAnimating Then
            ImageAnimator.Animate(animatedImage, AddressOf OnFrameChanged)
            currentlyAnimating = True
        End If
    End Sub

    Private Sub OnFrameChanged(sender As Object, e As EventArgs)
        ' Each frame change invalidates the box, which raises Paint and draws the next frame,
        ' keeping the animation going.
        pbImagem.Invalidate()
    End Sub

    Public Sub StopGif()
        Dim Para As Boolean = False
    End Sub

    Public Sub StartGif()
        Dim Para As Boolean = False
    End Sub

    Private Sub LimpaCapos()
        ' Field texts stay as they are but are hidden, and fAlterarPeso is cleared so neither save
        ' path can write until the next lookup.
        lblBalanca.Visible = False
        lblDescricao.Visible = False
        lblRS.Visible = False
        lblPreco.Visible = False
        lblUnidade.Visible = False
        lblUN.Visible = False
        Label2.Visible = False
        txtPesoBruto.Visible = False
        pbImagem.Visible = False
        fAlterarPeso = False
        txtCodigo.Focus()
    End Sub

    Private Sub LeitorSerialTimer_Tick(sender As Object, e As EventArgs) Handles LeitorSerialTimer.Tick
        Dim fForm As Form
        Dim byLeitor As String
        If glTblPDVTerminal.EOF Then Exit Sub
        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) <> 1 Then Exit Sub
        ' The reader is read before the active-form check, so a code read while another form is
        ' active is not applied here.
        byLeitor = BuscaDadosLeitor()
        fForm = Form.ActiveForm
        If fForm Is Nothing Then Exit Sub
        If fForm.Name <> Me.Name Then Exit Sub
        If byLeitor <> "" Then
            txtCodigo.Text = byLeitor
            ProcuraProduto(txtCodigo.Text)
            ' Focus follows the same rule as the keyboard path: with auto-save on it stays on the
            ' code box, otherwise it goes to the weight box.
            If chkGravarAutomatico.Checked = True Then
                txtCodigo.Focus()
                txtCodigo.SelectAll()
            Else
                txtPesoBruto.Focus()
                txtPesoBruto.SelectAll()
            End If
        End If
    End Sub

    Private Sub frmAlterarPeso_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The scale is released on every close, whether the form closes through Escape or
        ' otherwise.
        FinalizaBalanca(BalancaTimer, Me, False)
    End Sub
End Class
