Public Class layItens
    ''' <summary>
    ''' Both fields are set only by setValues: fControle is the key AtualizaDados uses to re-read
    ''' the item, and fGrupoPreco is what getGrupoPreco returns, so setValues must run before either
    ''' of those.
    ''' </summary>
    Private fControle As String, fGrupoPreco As Integer
    ''' <summary>
    ''' Money format used by every value label: at least two decimals, up to five; the constructor
    ''' may replace it.
    ''' </summary>
    Private fFormatDecimais As String = "###,##0.00###"

    Public Sub New(ByVal byWidth As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Width = byWidth
        lblNome.ForeColor = glCaldaRioCorItens
        lblCodigo.ForeColor = glCaldaRioCorItens
        lblUnidade.ForeColor = glCaldaRioCorItens
        lblValorUnitario.ForeColor = glCaldaRioCorItens
        lblValorTotal.ForeColor = glCaldaRioCorItens

        ' Every item label is drawn 2 points smaller when the main checkout form is 1024 pixels
        ' wide or narrower.
        If frmFrenteDeCaixaNova.Width <= 1024 Then
            lblNome.Font = New Font(lblNome.Font.FontFamily, lblNome.Font.Size - 2, lblNome.Font.Style)
            lblCodigo.Font = New Font(lblCodigo.Font.FontFamily, lblCodigo.Font.Size - 2, lblCodigo.Font.Style)
            lblUnidade.Font = New Font(lblUnidade.Font.FontFamily, lblUnidade.Font.Size - 2, lblUnidade.Font.Style)
            lblValorUnitario.Font = New Font(lblValorUnitario.Font.FontFamily, lblValorUnitario.Font.Size - 2, lblValorUnitario.Font.Style)
            lblValorTotal.Font = New Font(lblValorTotal.Font.FontFamily, lblValorTotal.Font.Size - 2, lblValorTotal.Font.Style)
        End If

        ' The format keeps two fixed decimals plus optional ones up to glCasasDecimaisNFCe, e.g. 4
        ' gives "###,##0.00##"; values below 2 leave the default format.
        If glCasasDecimaisNFCe >= 2 Then
            fFormatDecimais = "###,##0.00" & StrDup(glCasasDecimaisNFCe - 2, "#")
        End If
    End Sub

    Public Sub setValues(ByVal byCodigo As String, ByVal byNome As String, ByVal byQuantidade As Decimal, ByVal byUnidade As String, ByVal byValorUnitario As Decimal, ByVal byValorTotal As Decimal, ByVal byRefProd As String, ByVal byControle As String, ByVal byGrupoPreco As Integer, ByVal byValorDesconto As Decimal)
        Dim iHeightAdd As Integer
        lblNome.Text = byNome
        ' Names over 65 characters get a 24-pixel taller name label and control; the labels below
        ' move down by the same amount, and the total label is stretched to the new height minus
        ' 4.
        If byNome.Length > 65 Then
            iHeightAdd = 24
            lblNome.Height = lblNome.Height + iHeightAdd
            Me.Height = Me.Height + iHeightAdd
            lblCodigo.Top = lblCodigo.Top + iHeightAdd
            lblValorDesconto.Top = lblValorDesconto.Top + iHeightAdd
            lblUnidade.Top = lblUnidade.Top + iHeightAdd
            lblValorUnitario.Top = lblValorUnitario.Top + iHeightAdd
            lblValorTotal.Height = Me.Height - 4
        End If
        lblCodigo.Text = byCodigo
        lblUnidade.Text = byQuantidade & " " & byUnidade
        If byValorDesconto > 0 Then
            lblValorDesconto.Text = Format(byValorDesconto, fFormatDecimais)
            lblValorUnitario.ForeColor = Color.Red
            ' Shows the unit price before the discount by spreading the discount back over the
            ' quantity: unit 9.00, quantity 2, discount 2.00 gives (18.00 + 2.00) / 2 = 10.00.
            lblValorUnitario.Text = Format((byValorUnitario * byQuantidade + byValorDesconto) / byQuantidade, fFormatDecimais)
        Else
            lblValorDesconto.Text = ""
            lblValorUnitario.Text = Format(byValorUnitario, fFormatDecimais)
        End If
        lblValorTotal.Text = Format(byValorTotal, fFormatDecimais)
        ' The promotion check runs last, so it decides the colour that stays: red only when the
        ' reference is PROMOCAO or PROMOÇÃO in any case, otherwise the default colour, even for a
        ' discounted item.
        If UCase(Trim(byRefProd)) = "PROMOCAO" Or UCase(Trim(byRefProd)) = "PROMOÇÃO" Then
            lblValorUnitario.ForeColor = Color.Red
        Else
            lblValorUnitario.ForeColor = glCaldaRioCorItens
        End If
        fControle = byControle
        fGrupoPreco = byGrupoPreco
    End Sub
    Public Function getCodigo() As String
        getCodigo = lblCodigo.Text
    End Function
    ''' <summary>
    ''' The Integer field is returned converted to String.
    ''' </summary>
    Public Function getGrupoPreco() As String
        getGrupoPreco = fGrupoPreco
    End Function
    ''' <summary>
    ''' Refreshes the same labels as setValues from the stored MovimentoItem row, without the height
    ''' adjustment for long names; if no row matches, the labels keep their values.
    ''' </summary>
    Public Sub AtualizaDados()
        Dim rs As New SQLiteData.RecordsetSQLite
        ' Single quotes in the key are doubled so it stays inside the SQL string literal.
        rs.Open("Select * FROM MovimentoItem WHERE Controle = '" & Replace(fControle, "'", "''") & "'", dbCupomLite, True, 0, 10, 0)
        If Not rs.EOF Then
            lblNome.Text = rs("Descricao")
            lblCodigo.Text = rs("produto")
            lblUnidade.Text = rs("QuantidadeCaixa") & " " & rs("UN")
            If glCommander.ValNull(rs("ValorDesconto"), "**") > 0 Then
                lblValorDesconto.Text = Format(glCommander.ValNull(rs("ValorDesconto"), "**"), fFormatDecimais)
                lblValorUnitario.ForeColor = Color.Red
                lblValorUnitario.Text = Format((rs("ValorUnitarioAux") * rs("QuantidadeCaixa") + rs("ValorDesconto")) / rs("QuantidadeCaixa"), fFormatDecimais)
            Else
                lblValorDesconto.Text = ""
                lblValorUnitario.Text = Format(rs("ValorUnitarioAux"), fFormatDecimais)
            End If
            lblValorTotal.Text = Format(rs("TotalItem"), fFormatDecimais)
            If UCase(Trim(rs("RefProduto"))) = "PROMOCAO" Or UCase(Trim(rs("RefProduto"))) = "PROMOÇÃO" Then
                lblValorUnitario.ForeColor = Color.Red
            Else
                lblValorUnitario.ForeColor = glCaldaRioCorItens
            End If
        End If
    End Sub

    Private Sub pbExcluir_Click(sender As Object, e As EventArgs)
        ' DefaultButton2 makes No the preselected answer.
        MsgBox("Confirma a exclusão do produto " & lblNome.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "ATENÇÃO")
    End Sub
End Class
