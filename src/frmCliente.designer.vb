Partial Class frmCliente
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbDados = New System.Windows.Forms.GroupBox()
        Me.txtDataNasc = New TextBox.Net.TextBoxEx()
        Me.lblDataInicial = New System.Windows.Forms.Label()
        Me.txtIE = New TextBox.Net.TextBoxEx()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbClassificacaoIcms = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRazaoSocial = New TextBox.Net.TextBoxEx()
        Me.cmdContatos = New Namtuk.MyCommandButtonNET()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNomePais = New TextBox.Net.TextBoxEx()
        Me.cmdListaPais = New Namtuk.MyCommandButtonNET()
        Me.txtPais = New TextBox.Net.TextBoxEx()
        Me.txtNumeroEndereco = New TextBox.Net.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtFone = New TextBox.Net.TextBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUF = New TextBox.Net.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNomeCidade = New TextBox.Net.TextBoxEx()
        Me.cmdListaCidade = New Namtuk.MyCommandButtonNET()
        Me.txtCidade = New TextBox.Net.TextBoxEx()
        Me.txtBairro = New TextBox.Net.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEndereco = New TextBox.Net.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCEP = New TextBox.Net.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRG = New TextBox.Net.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDocumento = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbTipoDocumento = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNome = New TextBox.Net.TextBoxEx()
        Me.txtCodigo = New TextBox.Net.TextBoxEx()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.txtOBS = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblOBS = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.pnItens = New System.Windows.Forms.Panel()
        Me.cmdFechar = New Namtuk.MyCommandButtonNET()
        Me.cmdLista = New Namtuk.MyCommandButtonNET()
        Me.cmdSaldoCliente = New Namtuk.MyCommandButtonNET()
        Me.cmdAjuda = New Namtuk.MyCommandButtonNET()
        Me.gbDados.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnItens.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDados
        '
        Me.gbDados.BackColor = System.Drawing.Color.White
        Me.gbDados.Controls.Add(Me.txtDataNasc)
        Me.gbDados.Controls.Add(Me.lblDataInicial)
        Me.gbDados.Controls.Add(Me.txtIE)
        Me.gbDados.Controls.Add(Me.Label16)
        Me.gbDados.Controls.Add(Me.cmbClassificacaoIcms)
        Me.gbDados.Controls.Add(Me.Label15)
        Me.gbDados.Controls.Add(Me.Label14)
        Me.gbDados.Controls.Add(Me.txtRazaoSocial)
        Me.gbDados.Controls.Add(Me.cmdContatos)
        Me.gbDados.Controls.Add(Me.Label12)
        Me.gbDados.Controls.Add(Me.txtNomePais)
        Me.gbDados.Controls.Add(Me.cmdListaPais)
        Me.gbDados.Controls.Add(Me.txtPais)
        Me.gbDados.Controls.Add(Me.txtNumeroEndereco)
        Me.gbDados.Controls.Add(Me.Label11)
        Me.gbDados.Controls.Add(Me.txtFone)
        Me.gbDados.Controls.Add(Me.Label9)
        Me.gbDados.Controls.Add(Me.Label8)
        Me.gbDados.Controls.Add(Me.txtUF)
        Me.gbDados.Controls.Add(Me.Label7)
        Me.gbDados.Controls.Add(Me.txtNomeCidade)
        Me.gbDados.Controls.Add(Me.cmdListaCidade)
        Me.gbDados.Controls.Add(Me.txtCidade)
        Me.gbDados.Controls.Add(Me.txtBairro)
        Me.gbDados.Controls.Add(Me.Label6)
        Me.gbDados.Controls.Add(Me.txtEndereco)
        Me.gbDados.Controls.Add(Me.Label5)
        Me.gbDados.Controls.Add(Me.txtCEP)
        Me.gbDados.Controls.Add(Me.Label4)
        Me.gbDados.Controls.Add(Me.txtRG)
        Me.gbDados.Controls.Add(Me.Label3)
        Me.gbDados.Controls.Add(Me.txtDocumento)
        Me.gbDados.Controls.Add(Me.Label2)
        Me.gbDados.Controls.Add(Me.cmbTipoDocumento)
        Me.gbDados.Location = New System.Drawing.Point(2, 75)
        Me.gbDados.Name = "gbDados"
        Me.gbDados.Size = New System.Drawing.Size(553, 221)
        Me.gbDados.TabIndex = 14
        Me.gbDados.TabStop = False
        '
        'txtDataNasc
        '
        Me.txtDataNasc.Aver = "DATA NASCIMENTO"
        Me.txtDataNasc.BackColor = System.Drawing.Color.White
        Me.txtDataNasc.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataNasc.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataNasc.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtDataNasc.Base = Nothing
        Me.txtDataNasc.CampoTela = "1"
        Me.txtDataNasc.CasasDecimais = CType(0, Byte)
        Me.txtDataNasc.DBCampo = ""
        Me.txtDataNasc.Existe = False
        Me.txtDataNasc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNasc.ListaPesquisa = ""
        Me.txtDataNasc.Location = New System.Drawing.Point(481, 15)
        Me.txtDataNasc.Mascara = "__/__/____"
        Me.txtDataNasc.MaxLength = 10
        Me.txtDataNasc.MinLength = 0
        Me.txtDataNasc.Name = "txtDataNasc"
        Me.txtDataNasc.Obrigatorio = True
        Me.txtDataNasc.PermiteNegativo = False
        Me.txtDataNasc.Service = Nothing
        Me.txtDataNasc.SimularEnter = True
        Me.txtDataNasc.Size = New System.Drawing.Size(69, 20)
        Me.txtDataNasc.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataNasc.SQLite = False
        Me.txtDataNasc.Tabela = Nothing
        Me.txtDataNasc.TabIndex = 3
        Me.txtDataNasc.Text = "__/__/____"
        Me.txtDataNasc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataNasc.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        Me.txtDataNasc.txtNome = Nothing
        Me.txtDataNasc.ValorPadrao = "0"
        Me.txtDataNasc.Value = "__/__/____"
        '
        'lblDataInicial
        '
        Me.lblDataInicial.AutoSize = True
        Me.lblDataInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataInicial.Location = New System.Drawing.Point(415, 19)
        Me.lblDataInicial.Name = "lblDataInicial"
        Me.lblDataInicial.Size = New System.Drawing.Size(66, 13)
        Me.lblDataInicial.TabIndex = 116
        Me.lblDataInicial.Text = "Nascimento:"
        Me.lblDataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIE
        '
        Me.txtIE.Aver = "RG"
        Me.txtIE.BackColor = System.Drawing.SystemColors.Window
        Me.txtIE.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIE.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtIE.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtIE.Base = Nothing
        Me.txtIE.CampoTela = "1"
        Me.txtIE.CasasDecimais = CType(0, Byte)
        Me.txtIE.DBCampo = ""
        Me.txtIE.Existe = False
        Me.txtIE.ListaPesquisa = ""
        Me.txtIE.Location = New System.Drawing.Point(79, 41)
        Me.txtIE.Mascara = ""
        Me.txtIE.MaxLength = 15
        Me.txtIE.MinLength = 0
        Me.txtIE.Name = "txtIE"
        Me.txtIE.Obrigatorio = False
        Me.txtIE.PermiteNegativo = False
        Me.txtIE.Service = Nothing
        Me.txtIE.SimularEnter = True
        Me.txtIE.Size = New System.Drawing.Size(119, 20)
        Me.txtIE.Sql = "Select * from T Where Codigo = ?"
        Me.txtIE.SQLite = False
        Me.txtIE.Tabela = Nothing
        Me.txtIE.TabIndex = 4
        Me.txtIE.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtIE.txtNome = Nothing
        Me.txtIE.ValorPadrao = ""
        Me.txtIE.Value = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 113
        Me.Label16.Text = "Insc. Estadual:"
        '
        'cmbClassificacaoIcms
        '
        Me.cmbClassificacaoIcms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassificacaoIcms.FormattingEnabled = True
        Me.cmbClassificacaoIcms.Items.AddRange(New Object() {"0-Contribuinte do ICMS", "1-Consumidor Final - Sem Cobrança de ST", "2-Zona Franca de Manaus", "3-Isentos", "4-Contribuinte do ICMS - Sem Cobrança de ST", "5-Contribuinte do ICMS - Indústria"})
        Me.cmbClassificacaoIcms.Location = New System.Drawing.Point(326, 41)
        Me.cmbClassificacaoIcms.Name = "cmbClassificacaoIcms"
        Me.cmbClassificacaoIcms.Size = New System.Drawing.Size(224, 21)
        Me.cmbClassificacaoIcms.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(211, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 13)
        Me.Label15.TabIndex = 110
        Me.Label15.Text = "Classificação p/ ICMS:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(73, 13)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "Razão Social:"
        '
        'txtRazaoSocial
        '
        Me.txtRazaoSocial.Aver = "NOME"
        Me.txtRazaoSocial.BackColor = System.Drawing.SystemColors.Window
        Me.txtRazaoSocial.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRazaoSocial.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtRazaoSocial.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtRazaoSocial.Base = Nothing
        Me.txtRazaoSocial.CampoTela = "1"
        Me.txtRazaoSocial.CasasDecimais = CType(0, Byte)
        Me.txtRazaoSocial.DBCampo = ""
        Me.txtRazaoSocial.Enabled = False
        Me.txtRazaoSocial.Existe = False
        Me.txtRazaoSocial.ListaPesquisa = ""
        Me.txtRazaoSocial.Location = New System.Drawing.Point(79, 66)
        Me.txtRazaoSocial.Mascara = ""
        Me.txtRazaoSocial.MaxLength = 100
        Me.txtRazaoSocial.MinLength = 0
        Me.txtRazaoSocial.Name = "txtRazaoSocial"
        Me.txtRazaoSocial.Obrigatorio = False
        Me.txtRazaoSocial.PermiteNegativo = False
        Me.txtRazaoSocial.Service = Nothing
        Me.txtRazaoSocial.SimularEnter = False
        Me.txtRazaoSocial.Size = New System.Drawing.Size(471, 20)
        Me.txtRazaoSocial.Sql = "Select * from T Where Codigo = ?"
        Me.txtRazaoSocial.SQLite = False
        Me.txtRazaoSocial.Tabela = Nothing
        Me.txtRazaoSocial.TabIndex = 6
        Me.txtRazaoSocial.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtRazaoSocial.txtNome = Nothing
        Me.txtRazaoSocial.ValorPadrao = ""
        Me.txtRazaoSocial.Value = ""
        '
        'cmdContatos
        '
        Me.cmdContatos.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdContatos.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdContatos.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdContatos.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdContatos.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdContatos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdContatos.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdContatos.Depth = CType(2, Short)
        Me.cmdContatos.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdContatos.DropDownPicture = Nothing
        Me.cmdContatos.DropDownWidth = CType(18, Short)
        Me.cmdContatos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdContatos.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdContatos.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdContatos.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdContatos.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdContatos.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdContatos.Image = Global.CaldaRio.My.Resources.Resources.Fone_16
        Me.cmdContatos.ImageDisabled = Nothing
        Me.cmdContatos.ImageDown = Nothing
        Me.cmdContatos.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdContatos.ImageFocus = Nothing
        Me.cmdContatos.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdContatos.ImageOver = Nothing
        Me.cmdContatos.Location = New System.Drawing.Point(525, 143)
        Me.cmdContatos.Name = "cmdContatos"
        Me.cmdContatos.Size = New System.Drawing.Size(25, 24)
        Me.cmdContatos.TabIndex = 108
        Me.cmdContatos.TabStop = False
        Me.cmdContatos.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdContatos.TextEffectSize = 1.0!
        Me.cmdContatos.TextFadeCycle = CType(-1, Short)
        Me.cmdContatos.TextFadeSpeed = CType(10, Short)
        Me.cmdContatos.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdContatos.ToolTipText = "Contatos"
        Me.cmdContatos.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(46, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "País:"
        '
        'txtNomePais
        '
        Me.txtNomePais.Aver = ""
        Me.txtNomePais.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomePais.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomePais.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomePais.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomePais.Base = Nothing
        Me.txtNomePais.CampoTela = "1"
        Me.txtNomePais.CasasDecimais = CType(0, Byte)
        Me.txtNomePais.DBCampo = ""
        Me.txtNomePais.Enabled = False
        Me.txtNomePais.Existe = False
        Me.txtNomePais.ListaPesquisa = ""
        Me.txtNomePais.Location = New System.Drawing.Point(178, 197)
        Me.txtNomePais.Mascara = ""
        Me.txtNomePais.MinLength = 0
        Me.txtNomePais.Name = "txtNomePais"
        Me.txtNomePais.Obrigatorio = False
        Me.txtNomePais.PermiteNegativo = False
        Me.txtNomePais.Service = Nothing
        Me.txtNomePais.SimularEnter = True
        Me.txtNomePais.Size = New System.Drawing.Size(372, 20)
        Me.txtNomePais.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomePais.SQLite = False
        Me.txtNomePais.Tabela = Nothing
        Me.txtNomePais.TabIndex = 28
        Me.txtNomePais.TabStop = False
        Me.txtNomePais.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtNomePais.txtNome = Nothing
        Me.txtNomePais.ValorPadrao = ""
        Me.txtNomePais.Value = ""
        '
        'cmdListaPais
        '
        Me.cmdListaPais.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaPais.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaPais.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaPais.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaPais.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaPais.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaPais.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaPais.Depth = CType(2, Short)
        Me.cmdListaPais.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdListaPais.DropDownPicture = Nothing
        Me.cmdListaPais.DropDownWidth = CType(18, Short)
        Me.cmdListaPais.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaPais.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaPais.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaPais.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaPais.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaPais.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaPais.Image = Global.CaldaRio.My.Resources.Resources.Pesquisar_16
        Me.cmdListaPais.ImageDisabled = Nothing
        Me.cmdListaPais.ImageDown = Nothing
        Me.cmdListaPais.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdListaPais.ImageFocus = Nothing
        Me.cmdListaPais.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaPais.ImageOver = Nothing
        Me.cmdListaPais.Location = New System.Drawing.Point(148, 195)
        Me.cmdListaPais.Name = "cmdListaPais"
        Me.cmdListaPais.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaPais.TabIndex = 27
        Me.cmdListaPais.TabStop = False
        Me.cmdListaPais.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdListaPais.TextEffectSize = 1.0!
        Me.cmdListaPais.TextFadeCycle = CType(-1, Short)
        Me.cmdListaPais.TextFadeSpeed = CType(10, Short)
        Me.cmdListaPais.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaPais.UseVisualStyleBackColor = False
        '
        'txtPais
        '
        Me.txtPais.Aver = "PAÍS"
        Me.txtPais.BackColor = System.Drawing.SystemColors.Window
        Me.txtPais.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPais.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPais.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtPais.Base = Nothing
        Me.txtPais.CampoTela = "1"
        Me.txtPais.CasasDecimais = CType(0, Byte)
        Me.txtPais.DBCampo = ""
        Me.txtPais.Existe = False
        Me.txtPais.ListaPesquisa = ""
        Me.txtPais.Location = New System.Drawing.Point(79, 197)
        Me.txtPais.Mascara = ""
        Me.txtPais.MinLength = 0
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Obrigatorio = False
        Me.txtPais.PermiteNegativo = False
        Me.txtPais.Service = Nothing
        Me.txtPais.SimularEnter = False
        Me.txtPais.Size = New System.Drawing.Size(63, 20)
        Me.txtPais.Sql = "Select * from T Where Codigo = ?"
        Me.txtPais.SQLite = False
        Me.txtPais.Tabela = Nothing
        Me.txtPais.TabIndex = 14
        Me.txtPais.Text = "0"
        Me.txtPais.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPais.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        Me.txtPais.txtNome = Nothing
        Me.txtPais.ValorPadrao = "0"
        Me.txtPais.Value = "0"
        '
        'txtNumeroEndereco
        '
        Me.txtNumeroEndereco.Aver = "NÚMERO"
        Me.txtNumeroEndereco.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroEndereco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNumeroEndereco.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNumeroEndereco.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNumeroEndereco.Base = Nothing
        Me.txtNumeroEndereco.CampoTela = "1"
        Me.txtNumeroEndereco.CasasDecimais = CType(0, Byte)
        Me.txtNumeroEndereco.DBCampo = ""
        Me.txtNumeroEndereco.Existe = False
        Me.txtNumeroEndereco.ListaPesquisa = ""
        Me.txtNumeroEndereco.Location = New System.Drawing.Point(461, 117)
        Me.txtNumeroEndereco.Mascara = ""
        Me.txtNumeroEndereco.MaxLength = 15
        Me.txtNumeroEndereco.MinLength = 0
        Me.txtNumeroEndereco.Name = "txtNumeroEndereco"
        Me.txtNumeroEndereco.Obrigatorio = False
        Me.txtNumeroEndereco.PermiteNegativo = False
        Me.txtNumeroEndereco.Service = Nothing
        Me.txtNumeroEndereco.SimularEnter = True
        Me.txtNumeroEndereco.Size = New System.Drawing.Size(89, 20)
        Me.txtNumeroEndereco.Sql = "Select * from T Where Codigo = ?"
        Me.txtNumeroEndereco.SQLite = False
        Me.txtNumeroEndereco.Tabela = Nothing
        Me.txtNumeroEndereco.TabIndex = 9
        Me.txtNumeroEndereco.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtNumeroEndereco.txtNome = Nothing
        Me.txtNumeroEndereco.ValorPadrao = ""
        Me.txtNumeroEndereco.Value = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(436, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Nr:"
        '
        'txtFone
        '
        Me.txtFone.Aver = "FONE"
        Me.txtFone.BackColor = System.Drawing.SystemColors.Window
        Me.txtFone.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFone.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtFone.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtFone.Base = Nothing
        Me.txtFone.CampoTela = "1"
        Me.txtFone.CasasDecimais = CType(0, Byte)
        Me.txtFone.DBCampo = ""
        Me.txtFone.Existe = False
        Me.txtFone.ListaPesquisa = ""
        Me.txtFone.Location = New System.Drawing.Point(341, 145)
        Me.txtFone.Mascara = ""
        Me.txtFone.MaxLength = 100
        Me.txtFone.MinLength = 0
        Me.txtFone.Name = "txtFone"
        Me.txtFone.Obrigatorio = False
        Me.txtFone.PermiteNegativo = False
        Me.txtFone.Service = Nothing
        Me.txtFone.SimularEnter = True
        Me.txtFone.Size = New System.Drawing.Size(181, 20)
        Me.txtFone.Sql = "Select * from T Where Codigo = ?"
        Me.txtFone.SQLite = False
        Me.txtFone.Tabela = Nothing
        Me.txtFone.TabIndex = 11
        Me.txtFone.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtFone.txtNome = Nothing
        Me.txtFone.ValorPadrao = ""
        Me.txtFone.Value = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(305, 149)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Fone:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(35, 175)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Cidade:"
        '
        'txtUF
        '
        Me.txtUF.Aver = "UF"
        Me.txtUF.BackColor = System.Drawing.Color.MistyRose
        Me.txtUF.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUF.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtUF.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtUF.Base = Nothing
        Me.txtUF.CampoTela = "1"
        Me.txtUF.CasasDecimais = CType(0, Byte)
        Me.txtUF.DBCampo = ""
        Me.txtUF.Existe = False
        Me.txtUF.ListaPesquisa = ""
        Me.txtUF.Location = New System.Drawing.Point(513, 171)
        Me.txtUF.Mascara = ""
        Me.txtUF.MaxLength = 2
        Me.txtUF.MinLength = 0
        Me.txtUF.Name = "txtUF"
        Me.txtUF.Obrigatorio = True
        Me.txtUF.PermiteNegativo = False
        Me.txtUF.Service = Nothing
        Me.txtUF.SimularEnter = True
        Me.txtUF.Size = New System.Drawing.Size(37, 20)
        Me.txtUF.Sql = "Select * from T Where Codigo = ?"
        Me.txtUF.SQLite = False
        Me.txtUF.Tabela = Nothing
        Me.txtUF.TabIndex = 13
        Me.txtUF.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtUF.txtNome = Nothing
        Me.txtUF.ValorPadrao = ""
        Me.txtUF.Value = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(486, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "UF:"
        '
        'txtNomeCidade
        '
        Me.txtNomeCidade.Aver = ""
        Me.txtNomeCidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeCidade.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeCidade.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeCidade.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeCidade.Base = Nothing
        Me.txtNomeCidade.CampoTela = "1"
        Me.txtNomeCidade.CasasDecimais = CType(0, Byte)
        Me.txtNomeCidade.DBCampo = ""
        Me.txtNomeCidade.Enabled = False
        Me.txtNomeCidade.Existe = False
        Me.txtNomeCidade.ListaPesquisa = ""
        Me.txtNomeCidade.Location = New System.Drawing.Point(178, 171)
        Me.txtNomeCidade.Mascara = ""
        Me.txtNomeCidade.MinLength = 0
        Me.txtNomeCidade.Name = "txtNomeCidade"
        Me.txtNomeCidade.Obrigatorio = False
        Me.txtNomeCidade.PermiteNegativo = False
        Me.txtNomeCidade.Service = Nothing
        Me.txtNomeCidade.SimularEnter = True
        Me.txtNomeCidade.Size = New System.Drawing.Size(293, 20)
        Me.txtNomeCidade.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeCidade.SQLite = False
        Me.txtNomeCidade.Tabela = Nothing
        Me.txtNomeCidade.TabIndex = 19
        Me.txtNomeCidade.TabStop = False
        Me.txtNomeCidade.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtNomeCidade.txtNome = Nothing
        Me.txtNomeCidade.ValorPadrao = ""
        Me.txtNomeCidade.Value = ""
        '
        'cmdListaCidade
        '
        Me.cmdListaCidade.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCidade.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaCidade.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaCidade.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCidade.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaCidade.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaCidade.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaCidade.Depth = CType(2, Short)
        Me.cmdListaCidade.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdListaCidade.DropDownPicture = Nothing
        Me.cmdListaCidade.DropDownWidth = CType(18, Short)
        Me.cmdListaCidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaCidade.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaCidade.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaCidade.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaCidade.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaCidade.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaCidade.Image = Global.CaldaRio.My.Resources.Resources.Pesquisar_16
        Me.cmdListaCidade.ImageDisabled = Nothing
        Me.cmdListaCidade.ImageDown = Nothing
        Me.cmdListaCidade.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdListaCidade.ImageFocus = Nothing
        Me.cmdListaCidade.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCidade.ImageOver = Nothing
        Me.cmdListaCidade.Location = New System.Drawing.Point(148, 169)
        Me.cmdListaCidade.Name = "cmdListaCidade"
        Me.cmdListaCidade.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaCidade.TabIndex = 18
        Me.cmdListaCidade.TabStop = False
        Me.cmdListaCidade.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdListaCidade.TextEffectSize = 1.0!
        Me.cmdListaCidade.TextFadeCycle = CType(-1, Short)
        Me.cmdListaCidade.TextFadeSpeed = CType(10, Short)
        Me.cmdListaCidade.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCidade.UseVisualStyleBackColor = False
        '
        'txtCidade
        '
        Me.txtCidade.Aver = "CIDADE"
        Me.txtCidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidade.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCidade.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCidade.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCidade.Base = Nothing
        Me.txtCidade.CampoTela = "1"
        Me.txtCidade.CasasDecimais = CType(0, Byte)
        Me.txtCidade.DBCampo = ""
        Me.txtCidade.Existe = False
        Me.txtCidade.ListaPesquisa = ""
        Me.txtCidade.Location = New System.Drawing.Point(79, 171)
        Me.txtCidade.Mascara = ""
        Me.txtCidade.MinLength = 0
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.Obrigatorio = False
        Me.txtCidade.PermiteNegativo = False
        Me.txtCidade.Service = Nothing
        Me.txtCidade.SimularEnter = True
        Me.txtCidade.Size = New System.Drawing.Size(65, 20)
        Me.txtCidade.Sql = "Select * from T Where Codigo = ?"
        Me.txtCidade.SQLite = False
        Me.txtCidade.Tabela = Nothing
        Me.txtCidade.TabIndex = 12
        Me.txtCidade.Text = "0"
        Me.txtCidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCidade.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        Me.txtCidade.txtNome = Nothing
        Me.txtCidade.ValorPadrao = "0"
        Me.txtCidade.Value = "0"
        '
        'txtBairro
        '
        Me.txtBairro.Aver = "BAIRRO"
        Me.txtBairro.BackColor = System.Drawing.SystemColors.Window
        Me.txtBairro.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBairro.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtBairro.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtBairro.Base = Nothing
        Me.txtBairro.CampoTela = "1"
        Me.txtBairro.CasasDecimais = CType(0, Byte)
        Me.txtBairro.DBCampo = ""
        Me.txtBairro.Existe = False
        Me.txtBairro.ListaPesquisa = ""
        Me.txtBairro.Location = New System.Drawing.Point(79, 145)
        Me.txtBairro.Mascara = ""
        Me.txtBairro.MaxLength = 50
        Me.txtBairro.MinLength = 0
        Me.txtBairro.Name = "txtBairro"
        Me.txtBairro.Obrigatorio = False
        Me.txtBairro.PermiteNegativo = False
        Me.txtBairro.Service = Nothing
        Me.txtBairro.SimularEnter = True
        Me.txtBairro.Size = New System.Drawing.Size(213, 20)
        Me.txtBairro.Sql = "Select * from T Where Codigo = ?"
        Me.txtBairro.SQLite = False
        Me.txtBairro.Tabela = Nothing
        Me.txtBairro.TabIndex = 10
        Me.txtBairro.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtBairro.txtNome = Nothing
        Me.txtBairro.ValorPadrao = ""
        Me.txtBairro.Value = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(41, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Bairro:"
        '
        'txtEndereco
        '
        Me.txtEndereco.Aver = "ENDERECO"
        Me.txtEndereco.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndereco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtEndereco.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtEndereco.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtEndereco.Base = Nothing
        Me.txtEndereco.CampoTela = "1"
        Me.txtEndereco.CasasDecimais = CType(0, Byte)
        Me.txtEndereco.DBCampo = ""
        Me.txtEndereco.Existe = False
        Me.txtEndereco.ListaPesquisa = ""
        Me.txtEndereco.Location = New System.Drawing.Point(79, 117)
        Me.txtEndereco.Mascara = ""
        Me.txtEndereco.MaxLength = 60
        Me.txtEndereco.MinLength = 0
        Me.txtEndereco.Name = "txtEndereco"
        Me.txtEndereco.Obrigatorio = False
        Me.txtEndereco.PermiteNegativo = False
        Me.txtEndereco.Service = Nothing
        Me.txtEndereco.SimularEnter = True
        Me.txtEndereco.Size = New System.Drawing.Size(346, 20)
        Me.txtEndereco.Sql = "Select * from T Where Codigo = ?"
        Me.txtEndereco.SQLite = False
        Me.txtEndereco.Tabela = Nothing
        Me.txtEndereco.TabIndex = 8
        Me.txtEndereco.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtEndereco.txtNome = Nothing
        Me.txtEndereco.ValorPadrao = ""
        Me.txtEndereco.Value = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(22, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Endereço:"
        '
        'txtCEP
        '
        Me.txtCEP.Aver = "CEP"
        Me.txtCEP.BackColor = System.Drawing.SystemColors.Window
        Me.txtCEP.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCEP.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCEP.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCEP.Base = Nothing
        Me.txtCEP.CampoTela = "1"
        Me.txtCEP.CasasDecimais = CType(0, Byte)
        Me.txtCEP.DBCampo = ""
        Me.txtCEP.Existe = False
        Me.txtCEP.ListaPesquisa = ""
        Me.txtCEP.Location = New System.Drawing.Point(79, 91)
        Me.txtCEP.Mascara = "_____-___"
        Me.txtCEP.MaxLength = 9
        Me.txtCEP.MinLength = 0
        Me.txtCEP.Name = "txtCEP"
        Me.txtCEP.Obrigatorio = False
        Me.txtCEP.PermiteNegativo = False
        Me.txtCEP.Service = Nothing
        Me.txtCEP.SimularEnter = True
        Me.txtCEP.Size = New System.Drawing.Size(65, 20)
        Me.txtCEP.Sql = "Select * from T Where Codigo = ?"
        Me.txtCEP.SQLite = False
        Me.txtCEP.Tabela = Nothing
        Me.txtCEP.TabIndex = 7
        Me.txtCEP.Text = "_____-___"
        Me.txtCEP.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        Me.txtCEP.txtNome = Nothing
        Me.txtCEP.ValorPadrao = "0"
        Me.txtCEP.Value = "_____-___"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(47, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "CEP:"
        '
        'txtRG
        '
        Me.txtRG.Aver = "RG"
        Me.txtRG.BackColor = System.Drawing.SystemColors.Window
        Me.txtRG.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRG.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtRG.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtRG.Base = Nothing
        Me.txtRG.CampoTela = "1"
        Me.txtRG.CasasDecimais = CType(0, Byte)
        Me.txtRG.DBCampo = ""
        Me.txtRG.Existe = False
        Me.txtRG.ListaPesquisa = ""
        Me.txtRG.Location = New System.Drawing.Point(292, 15)
        Me.txtRG.Mascara = ""
        Me.txtRG.MaxLength = 15
        Me.txtRG.MinLength = 0
        Me.txtRG.Name = "txtRG"
        Me.txtRG.Obrigatorio = False
        Me.txtRG.PermiteNegativo = False
        Me.txtRG.Service = Nothing
        Me.txtRG.SimularEnter = True
        Me.txtRG.Size = New System.Drawing.Size(122, 20)
        Me.txtRG.Sql = "Select * from T Where Codigo = ?"
        Me.txtRG.SQLite = False
        Me.txtRG.Tabela = Nothing
        Me.txtRG.TabIndex = 2
        Me.txtRG.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtRG.txtNome = Nothing
        Me.txtRG.ValorPadrao = ""
        Me.txtRG.Value = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(265, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "RG:"
        '
        'txtDocumento
        '
        Me.txtDocumento.Aver = "DOCUMENTO"
        Me.txtDocumento.BackColor = System.Drawing.SystemColors.Window
        Me.txtDocumento.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDocumento.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDocumento.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtDocumento.Base = Nothing
        Me.txtDocumento.CampoTela = "1"
        Me.txtDocumento.CasasDecimais = CType(0, Byte)
        Me.txtDocumento.DBCampo = ""
        Me.txtDocumento.Existe = False
        Me.txtDocumento.ListaPesquisa = ""
        Me.txtDocumento.Location = New System.Drawing.Point(144, 15)
        Me.txtDocumento.Mascara = "__.___.___/____-__"
        Me.txtDocumento.MaxLength = 18
        Me.txtDocumento.MinLength = 0
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.Obrigatorio = False
        Me.txtDocumento.PermiteNegativo = False
        Me.txtDocumento.Service = Nothing
        Me.txtDocumento.SimularEnter = True
        Me.txtDocumento.Size = New System.Drawing.Size(119, 20)
        Me.txtDocumento.Sql = "Select * from T Where Codigo = ?"
        Me.txtDocumento.SQLite = False
        Me.txtDocumento.Tabela = Nothing
        Me.txtDocumento.TabIndex = 1
        Me.txtDocumento.Text = "__.___.___/____-__"
        Me.txtDocumento.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtDocumento.txtNome = Nothing
        Me.txtDocumento.ValorPadrao = ""
        Me.txtDocumento.Value = "__.___.___/____-__"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Documento:"
        '
        'cmbTipoDocumento
        '
        Me.cmbTipoDocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoDocumento.FormattingEnabled = True
        Me.cmbTipoDocumento.Items.AddRange(New Object() {"1-CNPJ", "2-CPF", "3-CEI"})
        Me.cmbTipoDocumento.Location = New System.Drawing.Point(79, 15)
        Me.cmbTipoDocumento.Name = "cmbTipoDocumento"
        Me.cmbTipoDocumento.Size = New System.Drawing.Size(65, 21)
        Me.cmbTipoDocumento.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(36, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Cliente:"
        '
        'txtNome
        '
        Me.txtNome.Aver = "NOME"
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNome.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNome.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNome.Base = Nothing
        Me.txtNome.CampoTela = "1"
        Me.txtNome.CasasDecimais = CType(0, Byte)
        Me.txtNome.DBCampo = ""
        Me.txtNome.Enabled = False
        Me.txtNome.Existe = False
        Me.txtNome.ListaPesquisa = ""
        Me.txtNome.Location = New System.Drawing.Point(179, 52)
        Me.txtNome.Mascara = ""
        Me.txtNome.MaxLength = 100
        Me.txtNome.MinLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Obrigatorio = False
        Me.txtNome.PermiteNegativo = False
        Me.txtNome.Service = Nothing
        Me.txtNome.SimularEnter = False
        Me.txtNome.Size = New System.Drawing.Size(373, 20)
        Me.txtNome.Sql = "Select * from T Where Codigo = ?"
        Me.txtNome.SQLite = False
        Me.txtNome.Tabela = Nothing
        Me.txtNome.TabIndex = 1
        Me.txtNome.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        Me.txtNome.txtNome = Nothing
        Me.txtNome.ValorPadrao = ""
        Me.txtNome.Value = ""
        '
        'txtCodigo
        '
        Me.txtCodigo.Aver = "CLIENTE"
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCodigo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCodigo.Base = Nothing
        Me.txtCodigo.CampoTela = "1"
        Me.txtCodigo.CasasDecimais = CType(0, Byte)
        Me.txtCodigo.DBCampo = ""
        Me.txtCodigo.Existe = True
        Me.txtCodigo.ListaPesquisa = ""
        Me.txtCodigo.Location = New System.Drawing.Point(79, 52)
        Me.txtCodigo.Mascara = ""
        Me.txtCodigo.MinLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Obrigatorio = False
        Me.txtCodigo.PermiteNegativo = False
        Me.txtCodigo.Service = Nothing
        Me.txtCodigo.SimularEnter = False
        Me.txtCodigo.Size = New System.Drawing.Size(65, 20)
        Me.txtCodigo.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtCodigo.SQLite = False
        Me.txtCodigo.Tabela = Nothing
        Me.txtCodigo.TabIndex = 0
        Me.txtCodigo.Text = "0"
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        Me.txtCodigo.txtNome = Me.txtNome
        Me.txtCodigo.ValorPadrao = "0"
        Me.txtCodigo.Value = "0"
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToOrderColumns = True
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Location = New System.Drawing.Point(3, 314)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(549, 101)
        Me.Grid.TabIndex = 24
        Me.Grid.TabStop = False
        '
        'txtOBS
        '
        Me.txtOBS.Location = New System.Drawing.Point(3, 434)
        Me.txtOBS.Multiline = True
        Me.txtOBS.Name = "txtOBS"
        Me.txtOBS.ReadOnly = True
        Me.txtOBS.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOBS.Size = New System.Drawing.Size(549, 65)
        Me.txtOBS.TabIndex = 25
        Me.txtOBS.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(3, 298)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Autorizados:"
        '
        'lblOBS
        '
        Me.lblOBS.AutoSize = True
        Me.lblOBS.BackColor = System.Drawing.Color.White
        Me.lblOBS.Location = New System.Drawing.Point(4, 418)
        Me.lblOBS.Name = "lblOBS"
        Me.lblOBS.Size = New System.Drawing.Size(73, 13)
        Me.lblOBS.TabIndex = 27
        Me.lblOBS.Text = "Observações:"
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(557, 44)
        Me.lblTitulo.TabIndex = 101
        Me.lblTitulo.Text = "Cadastro de Clientes"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.BackColor = System.Drawing.Color.White
        Me.pnItens.Controls.Add(Me.cmdFechar)
        Me.pnItens.Controls.Add(Me.cmdLista)
        Me.pnItens.Controls.Add(Me.cmdSaldoCliente)
        Me.pnItens.Controls.Add(Me.cmdAjuda)
        Me.pnItens.Location = New System.Drawing.Point(1, 47)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(555, 498)
        Me.pnItens.TabIndex = 102
        '
        'cmdFechar
        '
        Me.cmdFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFechar.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdFechar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdFechar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdFechar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdFechar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdFechar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdFechar.Depth = CType(2, Short)
        Me.cmdFechar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdFechar.DropDownPicture = Nothing
        Me.cmdFechar.DropDownWidth = CType(18, Short)
        Me.cmdFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdFechar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdFechar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdFechar.Image = Nothing
        Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFechar.ImageDisabled = Nothing
        Me.cmdFechar.ImageDown = Nothing
        Me.cmdFechar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdFechar.ImageFocus = Nothing
        Me.cmdFechar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdFechar.ImageOver = Nothing
        Me.cmdFechar.Location = New System.Drawing.Point(331, 461)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdFechar.Size = New System.Drawing.Size(132, 29)
        Me.cmdFechar.TabIndex = 107
        Me.cmdFechar.TabStop = False
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdFechar.TextEffectSize = 1.0!
        Me.cmdFechar.TextFadeCycle = CType(-1, Short)
        Me.cmdFechar.TextFadeSpeed = CType(10, Short)
        Me.cmdFechar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdLista
        '
        Me.cmdLista.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdLista.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdLista.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdLista.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdLista.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdLista.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdLista.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdLista.Depth = CType(2, Short)
        Me.cmdLista.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdLista.DropDownPicture = Nothing
        Me.cmdLista.DropDownWidth = CType(18, Short)
        Me.cmdLista.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLista.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdLista.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdLista.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdLista.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdLista.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdLista.Image = Global.CaldaRio.My.Resources.Resources.Pesquisar_16
        Me.cmdLista.ImageDisabled = Nothing
        Me.cmdLista.ImageDown = Nothing
        Me.cmdLista.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdLista.ImageFocus = Nothing
        Me.cmdLista.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdLista.ImageOver = Nothing
        Me.cmdLista.Location = New System.Drawing.Point(147, 3)
        Me.cmdLista.Name = "cmdLista"
        Me.cmdLista.Size = New System.Drawing.Size(25, 24)
        Me.cmdLista.TabIndex = 106
        Me.cmdLista.TabStop = False
        Me.cmdLista.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdLista.TextEffectSize = 1.0!
        Me.cmdLista.TextFadeCycle = CType(-1, Short)
        Me.cmdLista.TextFadeSpeed = CType(10, Short)
        Me.cmdLista.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdLista.UseVisualStyleBackColor = False
        '
        'cmdSaldoCliente
        '
        Me.cmdSaldoCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaldoCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdSaldoCliente.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdSaldoCliente.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdSaldoCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdSaldoCliente.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdSaldoCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSaldoCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdSaldoCliente.Depth = CType(2, Short)
        Me.cmdSaldoCliente.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdSaldoCliente.DropDownPicture = Nothing
        Me.cmdSaldoCliente.DropDownWidth = CType(18, Short)
        Me.cmdSaldoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaldoCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaldoCliente.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSaldoCliente.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSaldoCliente.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSaldoCliente.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSaldoCliente.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSaldoCliente.Image = Nothing
        Me.cmdSaldoCliente.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaldoCliente.ImageDisabled = Nothing
        Me.cmdSaldoCliente.ImageDown = Nothing
        Me.cmdSaldoCliente.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdSaldoCliente.ImageFocus = Nothing
        Me.cmdSaldoCliente.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSaldoCliente.ImageOver = Nothing
        Me.cmdSaldoCliente.Location = New System.Drawing.Point(196, 461)
        Me.cmdSaldoCliente.Name = "cmdSaldoCliente"
        Me.cmdSaldoCliente.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSaldoCliente.Size = New System.Drawing.Size(132, 29)
        Me.cmdSaldoCliente.TabIndex = 105
        Me.cmdSaldoCliente.TabStop = False
        Me.cmdSaldoCliente.Text = "Situação Extrato"
        Me.cmdSaldoCliente.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdSaldoCliente.TextEffectSize = 1.0!
        Me.cmdSaldoCliente.TextFadeCycle = CType(-1, Short)
        Me.cmdSaldoCliente.TextFadeSpeed = CType(10, Short)
        Me.cmdSaldoCliente.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSaldoCliente.UseVisualStyleBackColor = False
        '
        'cmdAjuda
        '
        Me.cmdAjuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAjuda.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAjuda.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdAjuda.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdAjuda.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAjuda.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdAjuda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAjuda.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdAjuda.Depth = CType(2, Short)
        Me.cmdAjuda.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEnterLeave
        Me.cmdAjuda.DropDownPicture = Nothing
        Me.cmdAjuda.DropDownWidth = CType(18, Short)
        Me.cmdAjuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAjuda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAjuda.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAjuda.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAjuda.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAjuda.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAjuda.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAjuda.Image = Nothing
        Me.cmdAjuda.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAjuda.ImageDisabled = Nothing
        Me.cmdAjuda.ImageDown = Nothing
        Me.cmdAjuda.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdAjuda.ImageFocus = Nothing
        Me.cmdAjuda.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdAjuda.ImageOver = Nothing
        Me.cmdAjuda.Location = New System.Drawing.Point(61, 461)
        Me.cmdAjuda.Name = "cmdAjuda"
        Me.cmdAjuda.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdAjuda.Size = New System.Drawing.Size(132, 29)
        Me.cmdAjuda.TabIndex = 104
        Me.cmdAjuda.TabStop = False
        Me.cmdAjuda.Text = "Ajuda"
        Me.cmdAjuda.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNoneDown
        Me.cmdAjuda.TextEffectSize = 1.0!
        Me.cmdAjuda.TextFadeCycle = CType(-1, Short)
        Me.cmdAjuda.TextFadeSpeed = CType(10, Short)
        Me.cmdAjuda.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAjuda.UseVisualStyleBackColor = False
        '
        'frmCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(557, 546)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblOBS)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtOBS)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.gbDados)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.pnItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cliente"
        Me.gbDados.ResumeLayout(False)
        Me.gbDados.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnItens.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
