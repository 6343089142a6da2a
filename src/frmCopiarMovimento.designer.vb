<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopiarMovimento
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCupom = New TextBox.Net.TextBoxEx()
        Me.lblCupom = New System.Windows.Forms.Label()
        Me.txtSerie = New TextBox.Net.TextBoxEx()
        Me.lblInformacoes = New System.Windows.Forms.Label()
        Me.txtInformacoes = New System.Windows.Forms.TextBox()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.lblSerie = New System.Windows.Forms.Label()
        Me.lblAvisoMenuFiscal = New System.Windows.Forms.Label()
        Me.lblPgto = New System.Windows.Forms.Label()
        Me.grdCondPgto = New System.Windows.Forms.DataGridView()
        CType(Me.grdCondPgto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCupom
        '
        Me.txtCupom.Aver = "CUPOM"
        Me.txtCupom.BackColor = System.Drawing.Color.MistyRose
        Me.txtCupom.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCupom.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCupom.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCupom.Base = Nothing
        Me.txtCupom.CampoTela = "1"
        Me.txtCupom.CasasDecimais = CType(0, Byte)
        Me.txtCupom.DBCampo = ""
        Me.txtCupom.Existe = False
        Me.txtCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCupom.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtCupom.ListaPesquisa = ""
        Me.txtCupom.Location = New System.Drawing.Point(123, 54)
        Me.txtCupom.Mascara = ""
        Me.txtCupom.MinLength = 0
        Me.txtCupom.Name = "txtCupom"
        Me.txtCupom.Obrigatorio = True
        Me.txtCupom.PermiteNegativo = False
        Me.txtCupom.Service = Nothing
        Me.txtCupom.SimularEnter = True
        Me.txtCupom.Size = New System.Drawing.Size(105, 35)
        Me.txtCupom.Sql = "PDVTerminal"
        Me.txtCupom.SQLite = False
        Me.txtCupom.Tabela = Nothing
        Me.txtCupom.TabIndex = 0
        Me.txtCupom.Text = "0"
        Me.txtCupom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCupom.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpCampoNumerico
        Me.txtCupom.txtNome = Nothing
        Me.txtCupom.ValorPadrao = "0"
        Me.txtCupom.Value = "0"
        '
        'lblCupom
        '
        Me.lblCupom.AutoSize = True
        Me.lblCupom.BackColor = System.Drawing.Color.White
        Me.lblCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCupom.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCupom.Location = New System.Drawing.Point(38, 59)
        Me.lblCupom.Name = "lblCupom"
        Me.lblCupom.Size = New System.Drawing.Size(86, 25)
        Me.lblCupom.TabIndex = 1
        Me.lblCupom.Text = "Cupom:"
        '
        'txtSerie
        '
        Me.txtSerie.Aver = "SÉRIE"
        Me.txtSerie.BackColor = System.Drawing.Color.MistyRose
        Me.txtSerie.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSerie.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSerie.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtSerie.Base = Nothing
        Me.txtSerie.CampoTela = "1"
        Me.txtSerie.CasasDecimais = CType(0, Byte)
        Me.txtSerie.DBCampo = ""
        Me.txtSerie.Existe = False
        Me.txtSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerie.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtSerie.ListaPesquisa = ""
        Me.txtSerie.Location = New System.Drawing.Point(123, 95)
        Me.txtSerie.Mascara = ""
        Me.txtSerie.MinLength = 0
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Obrigatorio = True
        Me.txtSerie.PermiteNegativo = False
        Me.txtSerie.Service = Nothing
        Me.txtSerie.SimularEnter = True
        Me.txtSerie.Size = New System.Drawing.Size(105, 35)
        Me.txtSerie.Sql = "PDVTerminal"
        Me.txtSerie.SQLite = False
        Me.txtSerie.Tabela = Nothing
        Me.txtSerie.TabIndex = 1
        Me.txtSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSerie.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpCampoCaracter
        Me.txtSerie.txtNome = Nothing
        Me.txtSerie.ValorPadrao = ""
        Me.txtSerie.Value = ""
        '
        'lblInformacoes
        '
        Me.lblInformacoes.AutoSize = True
        Me.lblInformacoes.BackColor = System.Drawing.Color.White
        Me.lblInformacoes.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacoes.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblInformacoes.Location = New System.Drawing.Point(6, 136)
        Me.lblInformacoes.Name = "lblInformacoes"
        Me.lblInformacoes.Size = New System.Drawing.Size(118, 24)
        Me.lblInformacoes.TabIndex = 60
        Me.lblInformacoes.Text = "Informações:"
        '
        'txtInformacoes
        '
        Me.txtInformacoes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformacoes.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtInformacoes.Location = New System.Drawing.Point(123, 136)
        Me.txtInformacoes.Multiline = True
        Me.txtInformacoes.Name = "txtInformacoes"
        Me.txtInformacoes.ReadOnly = True
        Me.txtInformacoes.Size = New System.Drawing.Size(283, 97)
        Me.txtInformacoes.TabIndex = 61
        Me.txtInformacoes.TabStop = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlatLook
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecAlways
        Me.cmdSalvar.DropDownPicture = Nothing
        Me.cmdSalvar.DropDownWidth = CType(18, Short)
        Me.cmdSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalvar.ForeColor = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorDown = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorOver = System.Drawing.Color.White
        Me.cmdSalvar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSalvar.Image = Nothing
        Me.cmdSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalvar.ImageDisabled = Nothing
        Me.cmdSalvar.ImageDown = Nothing
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(28, 389)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(180, 43)
        Me.cmdSalvar.TabIndex = 2
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlatLook
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecAlways
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = Nothing
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(212, 389)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 65
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label4.Location = New System.Drawing.Point(1, 387)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(416, 47)
        Me.Label4.TabIndex = 66
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(418, 44)
        Me.lblTitulo.TabIndex = 63
        Me.lblTitulo.Text = "Copiar Movimento"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(1, 46)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(416, 340)
        Me.lblMensagem.TabIndex = 64
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSerie
        '
        Me.lblSerie.AutoSize = True
        Me.lblSerie.BackColor = System.Drawing.Color.White
        Me.lblSerie.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerie.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblSerie.Location = New System.Drawing.Point(56, 100)
        Me.lblSerie.Name = "lblSerie"
        Me.lblSerie.Size = New System.Drawing.Size(68, 25)
        Me.lblSerie.TabIndex = 3
        Me.lblSerie.Text = "Série:"
        '
        'lblAvisoMenuFiscal
        '
        Me.lblAvisoMenuFiscal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAvisoMenuFiscal.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblAvisoMenuFiscal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvisoMenuFiscal.ForeColor = System.Drawing.Color.White
        Me.lblAvisoMenuFiscal.Location = New System.Drawing.Point(0, 46)
        Me.lblAvisoMenuFiscal.Name = "lblAvisoMenuFiscal"
        Me.lblAvisoMenuFiscal.Size = New System.Drawing.Size(418, 15)
        Me.lblAvisoMenuFiscal.TabIndex = 67
        Me.lblAvisoMenuFiscal.Text = "MENU FISCAL INACESSÍVEL NESTA TELA"
        Me.lblAvisoMenuFiscal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAvisoMenuFiscal.Visible = False
        '
        'lblPgto
        '
        Me.lblPgto.AutoSize = True
        Me.lblPgto.BackColor = System.Drawing.Color.White
        Me.lblPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPgto.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblPgto.Location = New System.Drawing.Point(20, 236)
        Me.lblPgto.Name = "lblPgto"
        Me.lblPgto.Size = New System.Drawing.Size(104, 24)
        Me.lblPgto.TabIndex = 68
        Me.lblPgto.Text = "Cond Pgto:"
        '
        'grdCondPgto
        '
        Me.grdCondPgto.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.grdCondPgto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCondPgto.Location = New System.Drawing.Point(123, 239)
        Me.grdCondPgto.Name = "grdCondPgto"
        Me.grdCondPgto.Size = New System.Drawing.Size(283, 143)
        Me.grdCondPgto.TabIndex = 69
        '
        'frmCopiarMovimento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(418, 435)
        Me.Controls.Add(Me.grdCondPgto)
        Me.Controls.Add(Me.lblPgto)
        Me.Controls.Add(Me.lblAvisoMenuFiscal)
        Me.Controls.Add(Me.txtInformacoes)
        Me.Controls.Add(Me.lblInformacoes)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.lblSerie)
        Me.Controls.Add(Me.txtCupom)
        Me.Controls.Add(Me.lblCupom)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopiarMovimento"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copiar Movimento"
        CType(Me.grdCondPgto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCupom As TextBox.Net.TextBoxEx
    Friend WithEvents lblCupom As Label
    Friend WithEvents txtSerie As TextBox.Net.TextBoxEx
    Friend WithEvents lblInformacoes As System.Windows.Forms.Label
    Friend WithEvents txtInformacoes As System.Windows.Forms.TextBox
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label4 As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblMensagem As Label
    Friend WithEvents lblSerie As Label
    Friend WithEvents lblAvisoMenuFiscal As System.Windows.Forms.Label
    Friend WithEvents lblPgto As Label
    Friend WithEvents grdCondPgto As DataGridView
End Class
