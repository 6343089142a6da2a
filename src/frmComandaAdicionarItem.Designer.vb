<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComandaAdicionarItem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNomeProduto = New TextBox.Net.TextBoxEx()
        Me.cmdListaProduto = New Namtuk.MyCommandButtonNET()
        Me.txtProduto = New TextBox.Net.TextBoxEx()
        Me.txtQuantidade = New TextBox.Net.TextBoxEx()
        Me.txtValorUnitario = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUnidade = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTotal = New TextBox.Net.TextBoxEx()
        Me.chkGravarDireto = New System.Windows.Forms.CheckBox()
        Me.lblComanda = New System.Windows.Forms.Label()
        Me.txtComanda = New TextBox.Net.TextBoxEx()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.pnItens = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(35, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Produto:"
        '
        'txtNomeProduto
        '
        Me.txtNomeProduto.Aver = ""
        Me.txtNomeProduto.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeProduto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeProduto.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeProduto.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeProduto.Base = Nothing
        Me.txtNomeProduto.CampoTela = "1"
        Me.txtNomeProduto.CasasDecimais = CType(0, Byte)
        Me.txtNomeProduto.DBCampo = ""
        Me.txtNomeProduto.Enabled = False
        Me.txtNomeProduto.Existe = False
        Me.txtNomeProduto.ListaPesquisa = ""
        Me.txtNomeProduto.Location = New System.Drawing.Point(223, 84)
        Me.txtNomeProduto.Mascara = ""
        Me.txtNomeProduto.MinLength = 0
        Me.txtNomeProduto.Name = "txtNomeProduto"
        Me.txtNomeProduto.Obrigatorio = False
        Me.txtNomeProduto.PermiteNegativo = False
        Me.txtNomeProduto.Service = Nothing
        Me.txtNomeProduto.SimularEnter = True
        Me.txtNomeProduto.Size = New System.Drawing.Size(293, 20)
        Me.txtNomeProduto.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeProduto.SQLite = False
        Me.txtNomeProduto.Tabela = Nothing
        Me.txtNomeProduto.TabIndex = 25
        Me.txtNomeProduto.TabStop = False
        Me.txtNomeProduto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Texto
        Me.txtNomeProduto.txtNome = Nothing
        Me.txtNomeProduto.ValorPadrao = ""
        Me.txtNomeProduto.Value = ""
        '
        'cmdListaProduto
        '
        Me.cmdListaProduto.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaProduto.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaProduto.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaProduto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaProduto.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaProduto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaProduto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaProduto.Depth = CType(2, Short)
        Me.cmdListaProduto.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventMouseEnterLeave
        Me.cmdListaProduto.DropDownPicture = Nothing
        Me.cmdListaProduto.DropDownWidth = CType(18, Short)
        Me.cmdListaProduto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaProduto.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaProduto.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaProduto.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaProduto.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaProduto.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaProduto.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaProduto.ImageDisabled = Nothing
        Me.cmdListaProduto.ImageDown = Nothing
        Me.cmdListaProduto.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdListaProduto.ImageFocus = Nothing
        Me.cmdListaProduto.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaProduto.ImageOver = Nothing
        Me.cmdListaProduto.Location = New System.Drawing.Point(193, 82)
        Me.cmdListaProduto.Name = "cmdListaProduto"
        Me.cmdListaProduto.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaProduto.TabIndex = 24
        Me.cmdListaProduto.TabStop = False
        Me.cmdListaProduto.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdListaProduto.TextEffectSize = 1.0!
        Me.cmdListaProduto.TextFadeCycle = CType(-1, Short)
        Me.cmdListaProduto.TextFadeSpeed = CType(10, Short)
        Me.cmdListaProduto.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaProduto.UseVisualStyleBackColor = False
        '
        'txtProduto
        '
        Me.txtProduto.Aver = "PRODUTO"
        Me.txtProduto.BackColor = System.Drawing.Color.MistyRose
        Me.txtProduto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtProduto.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtProduto.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtProduto.Base = Nothing
        Me.txtProduto.CampoTela = "1"
        Me.txtProduto.CasasDecimais = CType(0, Byte)
        Me.txtProduto.DBCampo = ""
        Me.txtProduto.Existe = False
        Me.txtProduto.ListaPesquisa = ""
        Me.txtProduto.Location = New System.Drawing.Point(85, 84)
        Me.txtProduto.Mascara = ""
        Me.txtProduto.MinLength = 0
        Me.txtProduto.Name = "txtProduto"
        Me.txtProduto.Obrigatorio = True
        Me.txtProduto.PermiteNegativo = False
        Me.txtProduto.Service = Nothing
        Me.txtProduto.SimularEnter = False
        Me.txtProduto.Size = New System.Drawing.Size(102, 20)
        Me.txtProduto.Sql = "Select * from T Where Codigo = ?"
        Me.txtProduto.SQLite = False
        Me.txtProduto.Tabela = Nothing
        Me.txtProduto.TabIndex = 1
        Me.txtProduto.Text = "0"
        Me.txtProduto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtProduto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Inteiro
        Me.txtProduto.txtNome = Nothing
        Me.txtProduto.ValorPadrao = "0"
        Me.txtProduto.Value = "0"
        '
        'txtQuantidade
        '
        Me.txtQuantidade.Aver = "QUANTIDADE"
        Me.txtQuantidade.BackColor = System.Drawing.Color.MistyRose
        Me.txtQuantidade.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQuantidade.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtQuantidade.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtQuantidade.Base = Nothing
        Me.txtQuantidade.CampoTela = "1"
        Me.txtQuantidade.CasasDecimais = CType(3, Byte)
        Me.txtQuantidade.DBCampo = ""
        Me.txtQuantidade.Existe = False
        Me.txtQuantidade.ListaPesquisa = ""
        Me.txtQuantidade.Location = New System.Drawing.Point(85, 110)
        Me.txtQuantidade.Mascara = ""
        Me.txtQuantidade.MinLength = 0
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.Obrigatorio = True
        Me.txtQuantidade.PermiteNegativo = False
        Me.txtQuantidade.Service = Nothing
        Me.txtQuantidade.SimularEnter = True
        Me.txtQuantidade.Size = New System.Drawing.Size(102, 20)
        Me.txtQuantidade.Sql = "Select * from T Where Codigo = ?"
        Me.txtQuantidade.SQLite = False
        Me.txtQuantidade.Tabela = Nothing
        Me.txtQuantidade.TabIndex = 2
        Me.txtQuantidade.Text = "1,000"
        Me.txtQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQuantidade.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Inteiro
        Me.txtQuantidade.txtNome = Nothing
        Me.txtQuantidade.ValorPadrao = "1,000"
        Me.txtQuantidade.Value = "1,000"
        '
        'txtValorUnitario
        '
        Me.txtValorUnitario.Aver = "VALOR UNITARIO"
        Me.txtValorUnitario.BackColor = System.Drawing.Color.MistyRose
        Me.txtValorUnitario.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValorUnitario.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValorUnitario.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtValorUnitario.Base = Nothing
        Me.txtValorUnitario.CampoTela = "1"
        Me.txtValorUnitario.CasasDecimais = CType(2, Byte)
        Me.txtValorUnitario.DBCampo = ""
        Me.txtValorUnitario.Existe = False
        Me.txtValorUnitario.ListaPesquisa = ""
        Me.txtValorUnitario.Location = New System.Drawing.Point(85, 136)
        Me.txtValorUnitario.Mascara = ""
        Me.txtValorUnitario.MinLength = 0
        Me.txtValorUnitario.Name = "txtValorUnitario"
        Me.txtValorUnitario.Obrigatorio = True
        Me.txtValorUnitario.PermiteNegativo = False
        Me.txtValorUnitario.Service = Nothing
        Me.txtValorUnitario.SimularEnter = False
        Me.txtValorUnitario.Size = New System.Drawing.Size(102, 20)
        Me.txtValorUnitario.Sql = "Select * from T Where Codigo = ?"
        Me.txtValorUnitario.SQLite = False
        Me.txtValorUnitario.Tabela = Nothing
        Me.txtValorUnitario.TabIndex = 3
        Me.txtValorUnitario.Text = "0,00"
        Me.txtValorUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorUnitario.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Inteiro
        Me.txtValorUnitario.txtNome = Nothing
        Me.txtValorUnitario.ValorPadrao = "0,00"
        Me.txtValorUnitario.Value = "0,00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Quantidade:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(9, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Valor Unitário:"
        '
        'lblUnidade
        '
        Me.lblUnidade.AutoSize = True
        Me.lblUnidade.BackColor = System.Drawing.Color.White
        Me.lblUnidade.Location = New System.Drawing.Point(193, 117)
        Me.lblUnidade.Name = "lblUnidade"
        Me.lblUnidade.Size = New System.Drawing.Size(23, 13)
        Me.lblUnidade.TabIndex = 31
        Me.lblUnidade.Text = "UN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(48, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Total:"
        '
        'txtTotal
        '
        Me.txtTotal.Aver = ""
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotal.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotal.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTotal.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTotal.Base = Nothing
        Me.txtTotal.CampoTela = "1"
        Me.txtTotal.CasasDecimais = CType(2, Byte)
        Me.txtTotal.DBCampo = ""
        Me.txtTotal.Existe = False
        Me.txtTotal.ListaPesquisa = ""
        Me.txtTotal.Location = New System.Drawing.Point(85, 162)
        Me.txtTotal.Mascara = ""
        Me.txtTotal.MinLength = 0
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Obrigatorio = False
        Me.txtTotal.PermiteNegativo = False
        Me.txtTotal.Service = Nothing
        Me.txtTotal.SimularEnter = False
        Me.txtTotal.Size = New System.Drawing.Size(102, 20)
        Me.txtTotal.Sql = "Select * from T Where Codigo = ?"
        Me.txtTotal.SQLite = False
        Me.txtTotal.Tabela = Nothing
        Me.txtTotal.TabIndex = 4
        Me.txtTotal.TabStop = False
        Me.txtTotal.Text = "0,00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Inteiro
        Me.txtTotal.txtNome = Nothing
        Me.txtTotal.ValorPadrao = "0,00"
        Me.txtTotal.Value = "0,00"
        '
        'chkGravarDireto
        '
        Me.chkGravarDireto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGravarDireto.AutoSize = True
        Me.chkGravarDireto.BackColor = System.Drawing.Color.White
        Me.chkGravarDireto.Location = New System.Drawing.Point(425, 165)
        Me.chkGravarDireto.Name = "chkGravarDireto"
        Me.chkGravarDireto.Size = New System.Drawing.Size(89, 17)
        Me.chkGravarDireto.TabIndex = 34
        Me.chkGravarDireto.Text = "Gravar Direto"
        Me.chkGravarDireto.UseVisualStyleBackColor = False
        '
        'lblComanda
        '
        Me.lblComanda.AutoSize = True
        Me.lblComanda.BackColor = System.Drawing.Color.White
        Me.lblComanda.Location = New System.Drawing.Point(27, 62)
        Me.lblComanda.Name = "lblComanda"
        Me.lblComanda.Size = New System.Drawing.Size(55, 13)
        Me.lblComanda.TabIndex = 36
        Me.lblComanda.Text = "Comanda:"
        '
        'txtComanda
        '
        Me.txtComanda.Aver = "COMANDA"
        Me.txtComanda.BackColor = System.Drawing.Color.MistyRose
        Me.txtComanda.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComanda.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtComanda.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtComanda.Base = Nothing
        Me.txtComanda.CampoTela = "1"
        Me.txtComanda.CasasDecimais = CType(0, Byte)
        Me.txtComanda.DBCampo = ""
        Me.txtComanda.Existe = False
        Me.txtComanda.ListaPesquisa = ""
        Me.txtComanda.Location = New System.Drawing.Point(85, 58)
        Me.txtComanda.Mascara = ""
        Me.txtComanda.MinLength = 0
        Me.txtComanda.Name = "txtComanda"
        Me.txtComanda.Obrigatorio = True
        Me.txtComanda.PermiteNegativo = False
        Me.txtComanda.Service = Nothing
        Me.txtComanda.SimularEnter = True
        Me.txtComanda.Size = New System.Drawing.Size(102, 20)
        Me.txtComanda.Sql = "Select * from T Where Codigo = ?"
        Me.txtComanda.SQLite = False
        Me.txtComanda.Tabela = Nothing
        Me.txtComanda.TabIndex = 0
        Me.txtComanda.Text = "0"
        Me.txtComanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComanda.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Inteiro
        Me.txtComanda.txtNome = Nothing
        Me.txtComanda.ValorPadrao = "0"
        Me.txtComanda.Value = "0"
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(1, 2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(524, 44)
        Me.lblTitulo.TabIndex = 103
        Me.lblTitulo.Text = "Adicionar Item Comanda"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.BackColor = System.Drawing.Color.White
        Me.pnItens.Location = New System.Drawing.Point(1, 49)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(524, 145)
        Me.pnItens.TabIndex = 104
        '
        'frmComandaAdicionarItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(526, 195)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblComanda)
        Me.Controls.Add(Me.txtComanda)
        Me.Controls.Add(Me.chkGravarDireto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblUnidade)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtValorUnitario)
        Me.Controls.Add(Me.txtQuantidade)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNomeProduto)
        Me.Controls.Add(Me.cmdListaProduto)
        Me.Controls.Add(Me.txtProduto)
        Me.Controls.Add(Me.pnItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComandaAdicionarItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comanda - Adicionar Item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNomeProduto As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaProduto As Namtuk.MyCommandButtonNET
    Friend WithEvents txtProduto As TextBox.Net.TextBoxEx
    Friend WithEvents txtQuantidade As TextBox.Net.TextBoxEx
    Friend WithEvents txtValorUnitario As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUnidade As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As TextBox.Net.TextBoxEx
    Friend WithEvents chkGravarDireto As System.Windows.Forms.CheckBox
    Friend WithEvents lblComanda As System.Windows.Forms.Label
    Friend WithEvents txtComanda As TextBox.Net.TextBoxEx
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents pnItens As System.Windows.Forms.Panel
End Class
