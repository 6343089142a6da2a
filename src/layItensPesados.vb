''' <summary>
''' Shows one weighed-product tile. setValores fills the name and code labels, and on load that code
''' finds the product's file in ProdutoArquivo and draws its tn_ thumbnail scaled to the picture
''' box. A click on the tile, picture or name puts the code in the sale screen's txtCodigo and calls
''' AdicionarItem; a non-empty result closes the frmProdutosPesados dialog. setValores must run
''' before Load, because CInt of an empty code label throws.
''' </summary>
Public Class layItensPesados

    Private Sub layItensPesados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CarregaImagem()
    End Sub
    Private Sub CarregaImagem()
        Dim rs As New SQLiteData.RecordsetSQLite

        rs.Open("Select Arquivo from ProdutoArquivo where Codigo = " & CInt(lblCodigo.Text), dbGeralLite, True, 0, 10)

        ' With no row for the code, the picture box keeps its designer state.
        If (rs.EOF = True) Then
            Exit Sub
        End If

        ' If the thumbnail file is missing, the method returns early, so Tag and SizeMode are not
        ' set either.
        If System.IO.File.Exists(PDV.glCommander.Path & "\ProdutoArquivo\tn_" & rs("Arquivo")) = False Then
            Exit Sub
        End If

        Try
            ' Using disposes the loaded image once its copy is drawn, so the file is not held
            ' open. Any load error is swallowed.
            Using imagemOrigem As Image = Image.FromFile(PDV.glCommander.Path & "\ProdutoArquivo\tn_" & rs("Arquivo"))
                PictureBoxImagem.Image = ConverterBitmap(imagemOrigem, PictureBoxImagem.Width, PictureBoxImagem.Height)
            End Using
        Catch ex As Exception
        End Try

        PictureBoxImagem.Tag = ""
        PictureBoxImagem.SizeMode = PictureBoxSizeMode.CenterImage
    End Sub
    Private Function ConverterBitmap(ByRef sourceBitmap As System.Drawing.Bitmap, ByVal largura As Integer, ByVal altura As Integer) As System.Drawing.Bitmap
        ' The new bitmap is exactly the box size, so the image is stretched rather than kept in
        ' proportion: a 200x100 thumbnail in a 100x100 box is squeezed to half its width.
        ConverterBitmap = New System.Drawing.Bitmap(largura, altura, sourceBitmap.PixelFormat)

        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(ConverterBitmap)

        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        g.DrawImage(sourceBitmap, New System.Drawing.Rectangle(0, 0, largura, altura), New System.Drawing.Rectangle(0, 0, sourceBitmap.Width, sourceBitmap.Height), System.Drawing.GraphicsUnit.Pixel)
        g.Dispose()


    End Function
    Public Sub setValores(ByVal byNomeProduto As String, ByVal byCodigo As Long)
        lblNome.Text = byNomeProduto
        lblCodigo.Text = byCodigo
    End Sub

    Private Sub PictureBoxImagem_Click(sender As Object, e As EventArgs) Handles PictureBoxImagem.Click
        CliqueInsercao()
    End Sub

    Private Sub lblNome_Click(sender As Object, e As EventArgs) Handles lblNome.Click
        CliqueInsercao()
    End Sub

    Private Sub layItensPesados_Click(sender As Object, e As EventArgs) Handles Me.Click
        CliqueInsercao()
    End Sub

    Private Sub CliqueInsercao()

        frmFrenteDeCaixaNova.txtCodigo.Text = lblCodigo.Text

        ' An empty result keeps the dialog open, so another tile can be picked.
        If frmFrenteDeCaixaNova.AdicionarItem() = "" Then
            Exit Sub
        End If

        ' Closed before it is disposed, so that the dialog's loop ends as a closed dialog's does and
        ' the sale screen it disabled takes keys and touches again.
        frmProdutosPesados.Close()
        frmProdutosPesados.Dispose()


    End Sub
End Class
