Partial Class frmExtratoCliente
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtNomeFilial = New TextBox.Net.TextBoxEx()
        Me.cmdListaFilial = New Namtuk.MyCommandButtonNET()
        Me.txtFilial = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNomeForcli = New TextBox.Net.TextBoxEx()
        Me.cmdListaForcli = New Namtuk.MyCommandButtonNET()
        Me.txtForcli = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDataF = New TextBox.Net.TextBoxEx()
        Me.lblDataFinal = New System.Windows.Forms.Label()
        Me.txtDataI = New TextBox.Net.TextBoxEx()
        Me.lblDataInicial = New System.Windows.Forms.Label()
        Me.cmdTodos = New Namtuk.MyCommandButtonNET()
        Me.cmdNenhum = New Namtuk.MyCommandButtonNET()
        Me.cmdLiquidar = New Namtuk.MyCommandButtonNET()
        Me.MyCommandButtonNET1 = New Namtuk.MyCommandButtonNET()
        Me.cmdConsultar = New System.Windows.Forms.Button()
        Me.chkSomenteAberto = New System.Windows.Forms.CheckBox()
        Me.chkComProduto = New System.Windows.Forms.CheckBox()
        Me.chkIgnorarJuroMora = New System.Windows.Forms.CheckBox()
        Me.chkDados = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCont0 = New TextBox.Net.TextBoxEx()
        Me.txtVal0 = New TextBox.Net.TextBoxEx()
        Me.txtVal1 = New TextBox.Net.TextBoxEx()
        Me.txtCont1 = New TextBox.Net.TextBoxEx()
        Me.txtVal2 = New TextBox.Net.TextBoxEx()
        Me.txtCont2 = New TextBox.Net.TextBoxEx()
        Me.txtVal5 = New TextBox.Net.TextBoxEx()
        Me.txtCont5 = New TextBox.Net.TextBoxEx()
        Me.txtVal4 = New TextBox.Net.TextBoxEx()
        Me.txtCont4 = New TextBox.Net.TextBoxEx()
        Me.txtVal3 = New TextBox.Net.TextBoxEx()
        Me.txtCont3 = New TextBox.Net.TextBoxEx()
        Me.txtVal6 = New TextBox.Net.TextBoxEx()
        Me.txtCont6 = New TextBox.Net.TextBoxEx()
        Me.txtSaldoLimite = New TextBox.Net.TextBoxEx()
        Me.lblSaldoLimite = New System.Windows.Forms.Label()
        Me.txtLimiteCredito = New TextBox.Net.TextBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbRecPag = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTotalLiquidar = New TextBox.Net.TextBoxEx()
        Me.cmdNenhumReg = New Namtuk.MyCommandButtonNET()
        Me.cmbTituloBloqueto = New System.Windows.Forms.ComboBox()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.cmbImprimirComprovantePgto = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.cmdAteValor = New Namtuk.MyCommandButtonNET()
        Me.txtSaldo = New TextBox.Net.TextBoxEx()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        Me.cmdImprimirExtrato = New Namtuk.MyCommandButtonNET()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNomeFilial
        '
        Me.txtNomeFilial.Aver = ""
        Me.txtNomeFilial.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeFilial.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeFilial.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeFilial.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeFilial.Base = Nothing
        Me.txtNomeFilial.CampoTela = "1"
        Me.txtNomeFilial.CasasDecimais = CType(0, Byte)
        Me.txtNomeFilial.DBCampo = ""
        Me.txtNomeFilial.Enabled = False
        Me.txtNomeFilial.Existe = False
        Me.txtNomeFilial.ListaPesquisa = ""
        Me.txtNomeFilial.Location = New System.Drawing.Point(155, 112)
        Me.txtNomeFilial.Mascara = ""
        Me.txtNomeFilial.MinLength = 0
        Me.txtNomeFilial.Name = "txtNomeFilial"
        Me.txtNomeFilial.Obrigatorio = False
        Me.txtNomeFilial.PermiteNegativo = False
        Me.txtNomeFilial.Service = Nothing
        Me.txtNomeFilial.SimularEnter = True
        Me.txtNomeFilial.Size = New System.Drawing.Size(248, 20)
        Me.txtNomeFilial.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeFilial.SQLite = False
        Me.txtNomeFilial.Tabela = Nothing
        Me.txtNomeFilial.TabIndex = 17
        Me.txtNomeFilial.TabStop = False
        Me.txtNomeFilial.TipoCampo = CType(0, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtNomeFilial.txtNome = Nothing
        Me.txtNomeFilial.ValorPadrao = ""
        Me.txtNomeFilial.Value = ""
        '
        'cmdListaFilial
        '
        Me.cmdListaFilial.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaFilial.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaFilial.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaFilial.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaFilial.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaFilial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaFilial.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaFilial.Depth = CType(2, Short)
        Me.cmdListaFilial.DepthEvent = CType(3, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdListaFilial.DropDownPicture = Nothing
        Me.cmdListaFilial.DropDownWidth = CType(18, Short)
        Me.cmdListaFilial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaFilial.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaFilial.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaFilial.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaFilial.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaFilial.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaFilial.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaFilial.ImageDisabled = Nothing
        Me.cmdListaFilial.ImageDown = Nothing
        Me.cmdListaFilial.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdListaFilial.ImageFocus = Nothing
        Me.cmdListaFilial.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaFilial.ImageOver = Nothing
        Me.cmdListaFilial.Location = New System.Drawing.Point(124, 109)
        Me.cmdListaFilial.Name = "cmdListaFilial"
        Me.cmdListaFilial.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaFilial.TabIndex = 16
        Me.cmdListaFilial.TabStop = False
        Me.cmdListaFilial.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdListaFilial.TextEffectSize = 1.0!
        Me.cmdListaFilial.TextFadeCycle = CType(-1, Short)
        Me.cmdListaFilial.TextFadeSpeed = CType(10, Short)
        Me.cmdListaFilial.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaFilial.UseVisualStyleBackColor = False
        '
        'txtFilial
        '
        Me.txtFilial.Aver = "FILIAL"
        Me.txtFilial.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilial.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFilial.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtFilial.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtFilial.Base = Nothing
        Me.txtFilial.CampoTela = "1"
        Me.txtFilial.CasasDecimais = CType(0, Byte)
        Me.txtFilial.DBCampo = ""
        Me.txtFilial.Existe = False
        Me.txtFilial.ListaPesquisa = ""
        Me.txtFilial.Location = New System.Drawing.Point(65, 112)
        Me.txtFilial.Mascara = ""
        Me.txtFilial.MinLength = 0
        Me.txtFilial.Name = "txtFilial"
        Me.txtFilial.Obrigatorio = False
        Me.txtFilial.PermiteNegativo = False
        Me.txtFilial.Service = Nothing
        Me.txtFilial.SimularEnter = True
        Me.txtFilial.Size = New System.Drawing.Size(53, 20)
        Me.txtFilial.Sql = "Filial"
        Me.txtFilial.SQLite = False
        Me.txtFilial.Tabela = Nothing
        Me.txtFilial.TabIndex = 14
        Me.txtFilial.Text = "0"
        Me.txtFilial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFilial.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtFilial.txtNome = Nothing
        Me.txtFilial.ValorPadrao = "0"
        Me.txtFilial.Value = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Filial:"
        '
        'txtNomeForcli
        '
        Me.txtNomeForcli.Aver = ""
        Me.txtNomeForcli.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeForcli.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeForcli.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeForcli.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeForcli.Base = Nothing
        Me.txtNomeForcli.CampoTela = "1"
        Me.txtNomeForcli.CasasDecimais = CType(0, Byte)
        Me.txtNomeForcli.DBCampo = ""
        Me.txtNomeForcli.Enabled = False
        Me.txtNomeForcli.Existe = False
        Me.txtNomeForcli.ListaPesquisa = ""
        Me.txtNomeForcli.Location = New System.Drawing.Point(155, 139)
        Me.txtNomeForcli.Mascara = ""
        Me.txtNomeForcli.MinLength = 0
        Me.txtNomeForcli.Name = "txtNomeForcli"
        Me.txtNomeForcli.Obrigatorio = False
        Me.txtNomeForcli.PermiteNegativo = False
        Me.txtNomeForcli.Service = Nothing
        Me.txtNomeForcli.SimularEnter = True
        Me.txtNomeForcli.Size = New System.Drawing.Size(248, 20)
        Me.txtNomeForcli.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeForcli.SQLite = False
        Me.txtNomeForcli.Tabela = Nothing
        Me.txtNomeForcli.TabIndex = 21
        Me.txtNomeForcli.TabStop = False
        Me.txtNomeForcli.TipoCampo = CType(0, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtNomeForcli.txtNome = Nothing
        Me.txtNomeForcli.ValorPadrao = ""
        Me.txtNomeForcli.Value = ""
        '
        'cmdListaForcli
        '
        Me.cmdListaForcli.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaForcli.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaForcli.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaForcli.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaForcli.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaForcli.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaForcli.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaForcli.Depth = CType(2, Short)
        Me.cmdListaForcli.DepthEvent = CType(3, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdListaForcli.DropDownPicture = Nothing
        Me.cmdListaForcli.DropDownWidth = CType(18, Short)
        Me.cmdListaForcli.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaForcli.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaForcli.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaForcli.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaForcli.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaForcli.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaForcli.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaForcli.ImageDisabled = Nothing
        Me.cmdListaForcli.ImageDown = Nothing
        Me.cmdListaForcli.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdListaForcli.ImageFocus = Nothing
        Me.cmdListaForcli.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaForcli.ImageOver = Nothing
        Me.cmdListaForcli.Location = New System.Drawing.Point(124, 136)
        Me.cmdListaForcli.Name = "cmdListaForcli"
        Me.cmdListaForcli.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaForcli.TabIndex = 20
        Me.cmdListaForcli.TabStop = False
        Me.cmdListaForcli.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdListaForcli.TextEffectSize = 1.0!
        Me.cmdListaForcli.TextFadeCycle = CType(-1, Short)
        Me.cmdListaForcli.TextFadeSpeed = CType(10, Short)
        Me.cmdListaForcli.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaForcli.UseVisualStyleBackColor = False
        '
        'txtForcli
        '
        Me.txtForcli.Aver = "CLIENTE"
        Me.txtForcli.BackColor = System.Drawing.Color.MistyRose
        Me.txtForcli.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtForcli.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtForcli.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtForcli.Base = Nothing
        Me.txtForcli.CampoTela = "1"
        Me.txtForcli.CasasDecimais = CType(0, Byte)
        Me.txtForcli.DBCampo = ""
        Me.txtForcli.Existe = False
        Me.txtForcli.ListaPesquisa = ""
        Me.txtForcli.Location = New System.Drawing.Point(65, 139)
        Me.txtForcli.Mascara = ""
        Me.txtForcli.MinLength = 0
        Me.txtForcli.Name = "txtForcli"
        Me.txtForcli.Obrigatorio = True
        Me.txtForcli.PermiteNegativo = False
        Me.txtForcli.Service = Nothing
        Me.txtForcli.SimularEnter = True
        Me.txtForcli.Size = New System.Drawing.Size(53, 20)
        Me.txtForcli.Sql = "Forcli"
        Me.txtForcli.SQLite = False
        Me.txtForcli.Tabela = Nothing
        Me.txtForcli.TabIndex = 18
        Me.txtForcli.Text = "0"
        Me.txtForcli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtForcli.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtForcli.txtNome = Nothing
        Me.txtForcli.ValorPadrao = "0"
        Me.txtForcli.Value = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Cliente:"
        '
        'txtDataF
        '
        Me.txtDataF.Aver = "DATA FINAL"
        Me.txtDataF.BackColor = System.Drawing.Color.MistyRose
        Me.txtDataF.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataF.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataF.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtDataF.Base = Nothing
        Me.txtDataF.CampoTela = "1"
        Me.txtDataF.CasasDecimais = CType(0, Byte)
        Me.txtDataF.DBCampo = ""
        Me.txtDataF.Existe = False
        Me.txtDataF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataF.ListaPesquisa = ""
        Me.txtDataF.Location = New System.Drawing.Point(64, 192)
        Me.txtDataF.Mascara = "__/__/____"
        Me.txtDataF.MaxLength = 10
        Me.txtDataF.MinLength = 0
        Me.txtDataF.Name = "txtDataF"
        Me.txtDataF.Obrigatorio = True
        Me.txtDataF.PermiteNegativo = False
        Me.txtDataF.Service = Nothing
        Me.txtDataF.SimularEnter = True
        Me.txtDataF.Size = New System.Drawing.Size(74, 22)
        Me.txtDataF.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataF.SQLite = False
        Me.txtDataF.Tabela = Nothing
        Me.txtDataF.TabIndex = 54
        Me.txtDataF.Text = "__/__/____"
        Me.txtDataF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataF.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtDataF.txtNome = Nothing
        Me.txtDataF.ValorPadrao = "0"
        Me.txtDataF.Value = "__/__/____"
        '
        'lblDataFinal
        '
        Me.lblDataFinal.AutoSize = True
        Me.lblDataFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataFinal.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataFinal.Location = New System.Drawing.Point(12, 197)
        Me.lblDataFinal.Name = "lblDataFinal"
        Me.lblDataFinal.Size = New System.Drawing.Size(55, 13)
        Me.lblDataFinal.TabIndex = 56
        Me.lblDataFinal.Text = "Data final:"
        Me.lblDataFinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDataI
        '
        Me.txtDataI.Aver = "DATA INICIAL"
        Me.txtDataI.BackColor = System.Drawing.Color.MistyRose
        Me.txtDataI.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataI.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataI.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtDataI.Base = Nothing
        Me.txtDataI.CampoTela = "1"
        Me.txtDataI.CasasDecimais = CType(0, Byte)
        Me.txtDataI.DBCampo = ""
        Me.txtDataI.Existe = False
        Me.txtDataI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.ListaPesquisa = ""
        Me.txtDataI.Location = New System.Drawing.Point(64, 164)
        Me.txtDataI.Mascara = "__/__/____"
        Me.txtDataI.MaxLength = 10
        Me.txtDataI.MinLength = 0
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Obrigatorio = True
        Me.txtDataI.PermiteNegativo = False
        Me.txtDataI.Service = Nothing
        Me.txtDataI.SimularEnter = True
        Me.txtDataI.Size = New System.Drawing.Size(74, 22)
        Me.txtDataI.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataI.SQLite = False
        Me.txtDataI.Tabela = Nothing
        Me.txtDataI.TabIndex = 53
        Me.txtDataI.Text = "__/__/____"
        Me.txtDataI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataI.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtDataI.txtNome = Nothing
        Me.txtDataI.ValorPadrao = "0"
        Me.txtDataI.Value = "__/__/____"
        '
        'lblDataInicial
        '
        Me.lblDataInicial.AutoSize = True
        Me.lblDataInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataInicial.Location = New System.Drawing.Point(5, 169)
        Me.lblDataInicial.Name = "lblDataInicial"
        Me.lblDataInicial.Size = New System.Drawing.Size(62, 13)
        Me.lblDataInicial.TabIndex = 55
        Me.lblDataInicial.Text = "Data inicial:"
        Me.lblDataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdTodos
        '
        Me.cmdTodos.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdTodos.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdTodos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTodos.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdTodos.Depth = CType(2, Short)
        Me.cmdTodos.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdTodos.DropDownPicture = Nothing
        Me.cmdTodos.DropDownWidth = CType(18, Short)
        Me.cmdTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTodos.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdTodos.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdTodos.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdTodos.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdTodos.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdTodos.Image = My.Resources.Resources.Marcar_24
        Me.cmdTodos.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdTodos.ImageDisabled = Nothing
        Me.cmdTodos.ImageDown = Nothing
        Me.cmdTodos.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdTodos.ImageFocus = Nothing
        Me.cmdTodos.ImageOffset = New System.Drawing.Point(0, 1)
        Me.cmdTodos.ImageOver = Nothing
        Me.cmdTodos.Location = New System.Drawing.Point(0, 267)
        Me.cmdTodos.Name = "cmdTodos"
        Me.cmdTodos.ShowFocus = False
        Me.cmdTodos.Size = New System.Drawing.Size(47, 47)
        Me.cmdTodos.TabIndex = 58
        Me.cmdTodos.TabStop = False
        Me.cmdTodos.Text = "Todos"
        Me.cmdTodos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTodos.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdTodos.TextEffectSize = 1.0!
        Me.cmdTodos.TextFadeCycle = CType(-1, Short)
        Me.cmdTodos.TextFadeSpeed = CType(10, Short)
        Me.cmdTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTodos.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdTodos.UseVisualStyleBackColor = False
        '
        'cmdNenhum
        '
        Me.cmdNenhum.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdNenhum.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdNenhum.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdNenhum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdNenhum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdNenhum.BorderDrawEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdNenhum.Depth = CType(2, Short)
        Me.cmdNenhum.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdNenhum.DropDownPicture = Nothing
        Me.cmdNenhum.DropDownWidth = CType(18, Short)
        Me.cmdNenhum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNenhum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNenhum.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdNenhum.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdNenhum.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdNenhum.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdNenhum.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdNenhum.Image = My.Resources.Resources.Desmarcar_24
        Me.cmdNenhum.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNenhum.ImageDisabled = Nothing
        Me.cmdNenhum.ImageDown = Nothing
        Me.cmdNenhum.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdNenhum.ImageFocus = Nothing
        Me.cmdNenhum.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdNenhum.ImageOver = Nothing
        Me.cmdNenhum.Location = New System.Drawing.Point(46, 267)
        Me.cmdNenhum.Name = "cmdNenhum"
        Me.cmdNenhum.ShowFocus = False
        Me.cmdNenhum.Size = New System.Drawing.Size(57, 47)
        Me.cmdNenhum.TabIndex = 59
        Me.cmdNenhum.TabStop = False
        Me.cmdNenhum.Text = "Nenhum"
        Me.cmdNenhum.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdNenhum.TextEffectSize = 1.0!
        Me.cmdNenhum.TextFadeCycle = CType(-1, Short)
        Me.cmdNenhum.TextFadeSpeed = CType(10, Short)
        Me.cmdNenhum.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNenhum.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdNenhum.UseVisualStyleBackColor = False
        '
        'cmdLiquidar
        '
        Me.cmdLiquidar.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdLiquidar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdLiquidar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdLiquidar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdLiquidar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdLiquidar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdLiquidar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdLiquidar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdLiquidar.BorderDrawEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdLiquidar.Depth = CType(2, Short)
        Me.cmdLiquidar.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdLiquidar.DropDownPicture = Nothing
        Me.cmdLiquidar.DropDownWidth = CType(18, Short)
        Me.cmdLiquidar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLiquidar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLiquidar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdLiquidar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdLiquidar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdLiquidar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdLiquidar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdLiquidar.Image = My.Resources.Resources.Parcela_24
        Me.cmdLiquidar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLiquidar.ImageDisabled = Nothing
        Me.cmdLiquidar.ImageDown = Nothing
        Me.cmdLiquidar.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdLiquidar.ImageFocus = Nothing
        Me.cmdLiquidar.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdLiquidar.ImageOver = Nothing
        Me.cmdLiquidar.Location = New System.Drawing.Point(103, 267)
        Me.cmdLiquidar.Name = "cmdLiquidar"
        Me.cmdLiquidar.ShowFocus = False
        Me.cmdLiquidar.Size = New System.Drawing.Size(59, 47)
        Me.cmdLiquidar.TabIndex = 60
        Me.cmdLiquidar.TabStop = False
        Me.cmdLiquidar.Text = "Liquidar"
        Me.cmdLiquidar.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdLiquidar.TextEffectSize = 1.0!
        Me.cmdLiquidar.TextFadeCycle = CType(-1, Short)
        Me.cmdLiquidar.TextFadeSpeed = CType(10, Short)
        Me.cmdLiquidar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdLiquidar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdLiquidar.UseVisualStyleBackColor = False
        '
        'MyCommandButtonNET1
        '
        Me.MyCommandButtonNET1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyCommandButtonNET1.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.MyCommandButtonNET1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.MyCommandButtonNET1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MyCommandButtonNET1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.MyCommandButtonNET1.Depth = CType(2, Short)
        Me.MyCommandButtonNET1.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.MyCommandButtonNET1.DropDownPicture = Nothing
        Me.MyCommandButtonNET1.DropDownWidth = CType(18, Short)
        Me.MyCommandButtonNET1.Enabled = False
        Me.MyCommandButtonNET1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyCommandButtonNET1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MyCommandButtonNET1.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.MyCommandButtonNET1.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.MyCommandButtonNET1.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.MyCommandButtonNET1.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.MyCommandButtonNET1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.MyCommandButtonNET1.Image = Nothing
        Me.MyCommandButtonNET1.ImageDisabled = Nothing
        Me.MyCommandButtonNET1.ImageDown = Nothing
        Me.MyCommandButtonNET1.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.MyCommandButtonNET1.ImageFocus = Nothing
        Me.MyCommandButtonNET1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.ImageOver = Nothing
        Me.MyCommandButtonNET1.Location = New System.Drawing.Point(353, 267)
        Me.MyCommandButtonNET1.Name = "MyCommandButtonNET1"
        Me.MyCommandButtonNET1.ShowFocus = False
        Me.MyCommandButtonNET1.Size = New System.Drawing.Size(508, 47)
        Me.MyCommandButtonNET1.TabIndex = 61
        Me.MyCommandButtonNET1.TabStop = False
        Me.MyCommandButtonNET1.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.MyCommandButtonNET1.TextEffectSize = 1.0!
        Me.MyCommandButtonNET1.TextFadeCycle = CType(-1, Short)
        Me.MyCommandButtonNET1.TextFadeSpeed = CType(10, Short)
        Me.MyCommandButtonNET1.TextOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.UseVisualStyleBackColor = False
        '
        'cmdConsultar
        '
        Me.cmdConsultar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsultar.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdConsultar.Location = New System.Drawing.Point(64, 218)
        Me.cmdConsultar.Name = "cmdConsultar"
        Me.cmdConsultar.Size = New System.Drawing.Size(90, 29)
        Me.cmdConsultar.TabIndex = 62
        Me.cmdConsultar.Text = "Consultar"
        Me.cmdConsultar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConsultar.UseVisualStyleBackColor = True
        '
        'chkSomenteAberto
        '
        Me.chkSomenteAberto.AutoSize = True
        Me.chkSomenteAberto.Checked = True
        Me.chkSomenteAberto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSomenteAberto.Location = New System.Drawing.Point(409, 188)
        Me.chkSomenteAberto.Name = "chkSomenteAberto"
        Me.chkSomenteAberto.Size = New System.Drawing.Size(154, 17)
        Me.chkSomenteAberto.TabIndex = 63
        Me.chkSomenteAberto.Text = "Mostrar somente em aberto"
        Me.chkSomenteAberto.UseVisualStyleBackColor = True
        '
        'chkComProduto
        '
        Me.chkComProduto.AutoSize = True
        Me.chkComProduto.Location = New System.Drawing.Point(409, 171)
        Me.chkComProduto.Name = "chkComProduto"
        Me.chkComProduto.Size = New System.Drawing.Size(106, 17)
        Me.chkComProduto.TabIndex = 64
        Me.chkComProduto.Text = "Mostrar Produtos"
        Me.chkComProduto.UseVisualStyleBackColor = True
        '
        'chkIgnorarJuroMora
        '
        Me.chkIgnorarJuroMora.AutoSize = True
        Me.chkIgnorarJuroMora.Location = New System.Drawing.Point(409, 205)
        Me.chkIgnorarJuroMora.Name = "chkIgnorarJuroMora"
        Me.chkIgnorarJuroMora.Size = New System.Drawing.Size(124, 17)
        Me.chkIgnorarJuroMora.TabIndex = 65
        Me.chkIgnorarJuroMora.Text = "Ignorar Juro de Mora"
        Me.chkIgnorarJuroMora.UseVisualStyleBackColor = True
        '
        'chkDados
        '
        Me.chkDados.AutoSize = True
        Me.chkDados.Location = New System.Drawing.Point(409, 222)
        Me.chkDados.Name = "chkDados"
        Me.chkDados.Size = New System.Drawing.Size(117, 17)
        Me.chkDados.TabIndex = 66
        Me.chkDados.Text = "Acrescentar Dados"
        Me.chkDados.UseVisualStyleBackColor = True
        Me.chkDados.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(638, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Total de Compras:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(652, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "À Vista/Outros:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(684, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "À Prazo:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(652, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Pago no prazo:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(647, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "Pago em atraso:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(633, 196)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "Vencido não Pago:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(678, 218)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "A vencer:"
        '
        'txtCont0
        '
        Me.txtCont0.Aver = ""
        Me.txtCont0.BackColor = System.Drawing.SystemColors.Window
        Me.txtCont0.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCont0.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCont0.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont0.Base = Nothing
        Me.txtCont0.CampoTela = "1"
        Me.txtCont0.CasasDecimais = CType(0, Byte)
        Me.txtCont0.DBCampo = ""
        Me.txtCont0.Existe = False
        Me.txtCont0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont0.ListaPesquisa = ""
        Me.txtCont0.Location = New System.Drawing.Point(733, 78)
        Me.txtCont0.Mascara = ""
        Me.txtCont0.MinLength = 0
        Me.txtCont0.Name = "txtCont0"
        Me.txtCont0.Obrigatorio = False
        Me.txtCont0.PermiteNegativo = False
        Me.txtCont0.ReadOnly = True
        Me.txtCont0.Service = Nothing
        Me.txtCont0.SimularEnter = True
        Me.txtCont0.Size = New System.Drawing.Size(34, 20)
        Me.txtCont0.Sql = "Filial"
        Me.txtCont0.SQLite = False
        Me.txtCont0.Tabela = Nothing
        Me.txtCont0.TabIndex = 75
        Me.txtCont0.Text = "0"
        Me.txtCont0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont0.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont0.txtNome = Nothing
        Me.txtCont0.ValorPadrao = "0"
        Me.txtCont0.Value = "0"
        '
        'txtVal0
        '
        Me.txtVal0.Aver = ""
        Me.txtVal0.BackColor = System.Drawing.SystemColors.Window
        Me.txtVal0.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtVal0.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtVal0.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal0.Base = Nothing
        Me.txtVal0.CampoTela = "1"
        Me.txtVal0.CasasDecimais = CType(2, Byte)
        Me.txtVal0.DBCampo = ""
        Me.txtVal0.Existe = False
        Me.txtVal0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal0.ListaPesquisa = ""
        Me.txtVal0.Location = New System.Drawing.Point(770, 78)
        Me.txtVal0.Mascara = ""
        Me.txtVal0.MinLength = 0
        Me.txtVal0.Name = "txtVal0"
        Me.txtVal0.Obrigatorio = False
        Me.txtVal0.PermiteNegativo = False
        Me.txtVal0.ReadOnly = True
        Me.txtVal0.Service = Nothing
        Me.txtVal0.SimularEnter = True
        Me.txtVal0.Size = New System.Drawing.Size(79, 20)
        Me.txtVal0.Sql = "Filial"
        Me.txtVal0.SQLite = False
        Me.txtVal0.Tabela = Nothing
        Me.txtVal0.TabIndex = 76
        Me.txtVal0.Text = "0,00"
        Me.txtVal0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal0.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal0.txtNome = Nothing
        Me.txtVal0.ValorPadrao = "0,00"
        Me.txtVal0.Value = "0,00"
        '
        'txtVal1
        '
        Me.txtVal1.Aver = ""
        Me.txtVal1.BackColor = System.Drawing.Color.Cyan
        Me.txtVal1.BackColorFocus = System.Drawing.Color.Cyan
        Me.txtVal1.BackColorNormal = System.Drawing.Color.Cyan
        Me.txtVal1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal1.Base = Nothing
        Me.txtVal1.CampoTela = "1"
        Me.txtVal1.CasasDecimais = CType(2, Byte)
        Me.txtVal1.DBCampo = ""
        Me.txtVal1.Existe = False
        Me.txtVal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal1.ListaPesquisa = ""
        Me.txtVal1.Location = New System.Drawing.Point(770, 101)
        Me.txtVal1.Mascara = ""
        Me.txtVal1.MinLength = 0
        Me.txtVal1.Name = "txtVal1"
        Me.txtVal1.Obrigatorio = False
        Me.txtVal1.PermiteNegativo = False
        Me.txtVal1.ReadOnly = True
        Me.txtVal1.Service = Nothing
        Me.txtVal1.SimularEnter = True
        Me.txtVal1.Size = New System.Drawing.Size(79, 20)
        Me.txtVal1.Sql = "Filial"
        Me.txtVal1.SQLite = False
        Me.txtVal1.Tabela = Nothing
        Me.txtVal1.TabIndex = 78
        Me.txtVal1.Text = "0,00"
        Me.txtVal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal1.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal1.txtNome = Nothing
        Me.txtVal1.ValorPadrao = "0,00"
        Me.txtVal1.Value = "0,00"
        '
        'txtCont1
        '
        Me.txtCont1.Aver = ""
        Me.txtCont1.BackColor = System.Drawing.Color.Cyan
        Me.txtCont1.BackColorFocus = System.Drawing.Color.Cyan
        Me.txtCont1.BackColorNormal = System.Drawing.Color.Cyan
        Me.txtCont1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont1.Base = Nothing
        Me.txtCont1.CampoTela = "1"
        Me.txtCont1.CasasDecimais = CType(0, Byte)
        Me.txtCont1.DBCampo = ""
        Me.txtCont1.Existe = False
        Me.txtCont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont1.ListaPesquisa = ""
        Me.txtCont1.Location = New System.Drawing.Point(733, 101)
        Me.txtCont1.Mascara = ""
        Me.txtCont1.MinLength = 0
        Me.txtCont1.Name = "txtCont1"
        Me.txtCont1.Obrigatorio = False
        Me.txtCont1.PermiteNegativo = False
        Me.txtCont1.ReadOnly = True
        Me.txtCont1.Service = Nothing
        Me.txtCont1.SimularEnter = True
        Me.txtCont1.Size = New System.Drawing.Size(34, 20)
        Me.txtCont1.Sql = "Filial"
        Me.txtCont1.SQLite = False
        Me.txtCont1.Tabela = Nothing
        Me.txtCont1.TabIndex = 77
        Me.txtCont1.Text = "0"
        Me.txtCont1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont1.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont1.txtNome = Nothing
        Me.txtCont1.ValorPadrao = "0"
        Me.txtCont1.Value = "0"
        '
        'txtVal2
        '
        Me.txtVal2.Aver = ""
        Me.txtVal2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVal2.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVal2.BackColorNormal = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtVal2.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal2.Base = Nothing
        Me.txtVal2.CampoTela = "1"
        Me.txtVal2.CasasDecimais = CType(2, Byte)
        Me.txtVal2.DBCampo = ""
        Me.txtVal2.Existe = False
        Me.txtVal2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal2.ListaPesquisa = ""
        Me.txtVal2.Location = New System.Drawing.Point(770, 124)
        Me.txtVal2.Mascara = ""
        Me.txtVal2.MinLength = 0
        Me.txtVal2.Name = "txtVal2"
        Me.txtVal2.Obrigatorio = False
        Me.txtVal2.PermiteNegativo = False
        Me.txtVal2.ReadOnly = True
        Me.txtVal2.Service = Nothing
        Me.txtVal2.SimularEnter = True
        Me.txtVal2.Size = New System.Drawing.Size(79, 20)
        Me.txtVal2.Sql = "Filial"
        Me.txtVal2.SQLite = False
        Me.txtVal2.Tabela = Nothing
        Me.txtVal2.TabIndex = 80
        Me.txtVal2.Text = "0,00"
        Me.txtVal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal2.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal2.txtNome = Nothing
        Me.txtVal2.ValorPadrao = "0,00"
        Me.txtVal2.Value = "0,00"
        '
        'txtCont2
        '
        Me.txtCont2.Aver = ""
        Me.txtCont2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCont2.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCont2.BackColorNormal = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCont2.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont2.Base = Nothing
        Me.txtCont2.CampoTela = "1"
        Me.txtCont2.CasasDecimais = CType(0, Byte)
        Me.txtCont2.DBCampo = ""
        Me.txtCont2.Existe = False
        Me.txtCont2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont2.ListaPesquisa = ""
        Me.txtCont2.Location = New System.Drawing.Point(733, 124)
        Me.txtCont2.Mascara = ""
        Me.txtCont2.MinLength = 0
        Me.txtCont2.Name = "txtCont2"
        Me.txtCont2.Obrigatorio = False
        Me.txtCont2.PermiteNegativo = False
        Me.txtCont2.ReadOnly = True
        Me.txtCont2.Service = Nothing
        Me.txtCont2.SimularEnter = True
        Me.txtCont2.Size = New System.Drawing.Size(34, 20)
        Me.txtCont2.Sql = "Filial"
        Me.txtCont2.SQLite = False
        Me.txtCont2.Tabela = Nothing
        Me.txtCont2.TabIndex = 79
        Me.txtCont2.Text = "0"
        Me.txtCont2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont2.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont2.txtNome = Nothing
        Me.txtCont2.ValorPadrao = "0"
        Me.txtCont2.Value = "0"
        '
        'txtVal5
        '
        Me.txtVal5.Aver = ""
        Me.txtVal5.BackColor = System.Drawing.Color.Red
        Me.txtVal5.BackColorFocus = System.Drawing.Color.Red
        Me.txtVal5.BackColorNormal = System.Drawing.Color.Red
        Me.txtVal5.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal5.Base = Nothing
        Me.txtVal5.CampoTela = "1"
        Me.txtVal5.CasasDecimais = CType(2, Byte)
        Me.txtVal5.DBCampo = ""
        Me.txtVal5.Existe = False
        Me.txtVal5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal5.ListaPesquisa = ""
        Me.txtVal5.Location = New System.Drawing.Point(770, 193)
        Me.txtVal5.Mascara = ""
        Me.txtVal5.MinLength = 0
        Me.txtVal5.Name = "txtVal5"
        Me.txtVal5.Obrigatorio = False
        Me.txtVal5.PermiteNegativo = False
        Me.txtVal5.ReadOnly = True
        Me.txtVal5.Service = Nothing
        Me.txtVal5.SimularEnter = True
        Me.txtVal5.Size = New System.Drawing.Size(79, 20)
        Me.txtVal5.Sql = "Filial"
        Me.txtVal5.SQLite = False
        Me.txtVal5.Tabela = Nothing
        Me.txtVal5.TabIndex = 86
        Me.txtVal5.Text = "0,00"
        Me.txtVal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal5.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal5.txtNome = Nothing
        Me.txtVal5.ValorPadrao = "0,00"
        Me.txtVal5.Value = "0,00"
        '
        'txtCont5
        '
        Me.txtCont5.Aver = ""
        Me.txtCont5.BackColor = System.Drawing.Color.Red
        Me.txtCont5.BackColorFocus = System.Drawing.Color.Red
        Me.txtCont5.BackColorNormal = System.Drawing.Color.Red
        Me.txtCont5.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont5.Base = Nothing
        Me.txtCont5.CampoTela = "1"
        Me.txtCont5.CasasDecimais = CType(0, Byte)
        Me.txtCont5.DBCampo = ""
        Me.txtCont5.Existe = False
        Me.txtCont5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont5.ListaPesquisa = ""
        Me.txtCont5.Location = New System.Drawing.Point(733, 193)
        Me.txtCont5.Mascara = ""
        Me.txtCont5.MinLength = 0
        Me.txtCont5.Name = "txtCont5"
        Me.txtCont5.Obrigatorio = False
        Me.txtCont5.PermiteNegativo = False
        Me.txtCont5.ReadOnly = True
        Me.txtCont5.Service = Nothing
        Me.txtCont5.SimularEnter = True
        Me.txtCont5.Size = New System.Drawing.Size(34, 20)
        Me.txtCont5.Sql = "Filial"
        Me.txtCont5.SQLite = False
        Me.txtCont5.Tabela = Nothing
        Me.txtCont5.TabIndex = 85
        Me.txtCont5.Text = "0"
        Me.txtCont5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont5.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont5.txtNome = Nothing
        Me.txtCont5.ValorPadrao = "0"
        Me.txtCont5.Value = "0"
        '
        'txtVal4
        '
        Me.txtVal4.Aver = ""
        Me.txtVal4.BackColor = System.Drawing.Color.Yellow
        Me.txtVal4.BackColorFocus = System.Drawing.Color.Yellow
        Me.txtVal4.BackColorNormal = System.Drawing.Color.Yellow
        Me.txtVal4.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal4.Base = Nothing
        Me.txtVal4.CampoTela = "1"
        Me.txtVal4.CasasDecimais = CType(2, Byte)
        Me.txtVal4.DBCampo = ""
        Me.txtVal4.Existe = False
        Me.txtVal4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal4.ListaPesquisa = ""
        Me.txtVal4.Location = New System.Drawing.Point(770, 170)
        Me.txtVal4.Mascara = ""
        Me.txtVal4.MinLength = 0
        Me.txtVal4.Name = "txtVal4"
        Me.txtVal4.Obrigatorio = False
        Me.txtVal4.PermiteNegativo = False
        Me.txtVal4.ReadOnly = True
        Me.txtVal4.Service = Nothing
        Me.txtVal4.SimularEnter = True
        Me.txtVal4.Size = New System.Drawing.Size(79, 20)
        Me.txtVal4.Sql = "Filial"
        Me.txtVal4.SQLite = False
        Me.txtVal4.Tabela = Nothing
        Me.txtVal4.TabIndex = 84
        Me.txtVal4.Text = "0,00"
        Me.txtVal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal4.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal4.txtNome = Nothing
        Me.txtVal4.ValorPadrao = "0,00"
        Me.txtVal4.Value = "0,00"
        '
        'txtCont4
        '
        Me.txtCont4.Aver = ""
        Me.txtCont4.BackColor = System.Drawing.Color.Yellow
        Me.txtCont4.BackColorFocus = System.Drawing.Color.Yellow
        Me.txtCont4.BackColorNormal = System.Drawing.Color.Yellow
        Me.txtCont4.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont4.Base = Nothing
        Me.txtCont4.CampoTela = "1"
        Me.txtCont4.CasasDecimais = CType(0, Byte)
        Me.txtCont4.DBCampo = ""
        Me.txtCont4.Existe = False
        Me.txtCont4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont4.ListaPesquisa = ""
        Me.txtCont4.Location = New System.Drawing.Point(733, 170)
        Me.txtCont4.Mascara = ""
        Me.txtCont4.MinLength = 0
        Me.txtCont4.Name = "txtCont4"
        Me.txtCont4.Obrigatorio = False
        Me.txtCont4.PermiteNegativo = False
        Me.txtCont4.ReadOnly = True
        Me.txtCont4.Service = Nothing
        Me.txtCont4.SimularEnter = True
        Me.txtCont4.Size = New System.Drawing.Size(34, 20)
        Me.txtCont4.Sql = "Filial"
        Me.txtCont4.SQLite = False
        Me.txtCont4.Tabela = Nothing
        Me.txtCont4.TabIndex = 83
        Me.txtCont4.Text = "0"
        Me.txtCont4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont4.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont4.txtNome = Nothing
        Me.txtCont4.ValorPadrao = "0"
        Me.txtCont4.Value = "0"
        '
        'txtVal3
        '
        Me.txtVal3.Aver = ""
        Me.txtVal3.BackColor = System.Drawing.Color.Lime
        Me.txtVal3.BackColorFocus = System.Drawing.Color.Lime
        Me.txtVal3.BackColorNormal = System.Drawing.Color.Lime
        Me.txtVal3.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal3.Base = Nothing
        Me.txtVal3.CampoTela = "1"
        Me.txtVal3.CasasDecimais = CType(2, Byte)
        Me.txtVal3.DBCampo = ""
        Me.txtVal3.Existe = False
        Me.txtVal3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal3.ListaPesquisa = ""
        Me.txtVal3.Location = New System.Drawing.Point(770, 147)
        Me.txtVal3.Mascara = ""
        Me.txtVal3.MinLength = 0
        Me.txtVal3.Name = "txtVal3"
        Me.txtVal3.Obrigatorio = False
        Me.txtVal3.PermiteNegativo = False
        Me.txtVal3.ReadOnly = True
        Me.txtVal3.Service = Nothing
        Me.txtVal3.SimularEnter = True
        Me.txtVal3.Size = New System.Drawing.Size(79, 20)
        Me.txtVal3.Sql = "Filial"
        Me.txtVal3.SQLite = False
        Me.txtVal3.Tabela = Nothing
        Me.txtVal3.TabIndex = 82
        Me.txtVal3.Text = "0,00"
        Me.txtVal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal3.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal3.txtNome = Nothing
        Me.txtVal3.ValorPadrao = "0,00"
        Me.txtVal3.Value = "0,00"
        '
        'txtCont3
        '
        Me.txtCont3.Aver = ""
        Me.txtCont3.BackColor = System.Drawing.Color.Lime
        Me.txtCont3.BackColorFocus = System.Drawing.Color.Lime
        Me.txtCont3.BackColorNormal = System.Drawing.Color.Lime
        Me.txtCont3.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont3.Base = Nothing
        Me.txtCont3.CampoTela = "1"
        Me.txtCont3.CasasDecimais = CType(0, Byte)
        Me.txtCont3.DBCampo = ""
        Me.txtCont3.Existe = False
        Me.txtCont3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont3.ListaPesquisa = ""
        Me.txtCont3.Location = New System.Drawing.Point(733, 147)
        Me.txtCont3.Mascara = ""
        Me.txtCont3.MinLength = 0
        Me.txtCont3.Name = "txtCont3"
        Me.txtCont3.Obrigatorio = False
        Me.txtCont3.PermiteNegativo = False
        Me.txtCont3.ReadOnly = True
        Me.txtCont3.Service = Nothing
        Me.txtCont3.SimularEnter = True
        Me.txtCont3.Size = New System.Drawing.Size(34, 20)
        Me.txtCont3.Sql = "Filial"
        Me.txtCont3.SQLite = False
        Me.txtCont3.Tabela = Nothing
        Me.txtCont3.TabIndex = 81
        Me.txtCont3.Text = "0"
        Me.txtCont3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont3.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont3.txtNome = Nothing
        Me.txtCont3.ValorPadrao = "0"
        Me.txtCont3.Value = "0"
        '
        'txtVal6
        '
        Me.txtVal6.Aver = ""
        Me.txtVal6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtVal6.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtVal6.BackColorNormal = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtVal6.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVal6.Base = Nothing
        Me.txtVal6.CampoTela = "1"
        Me.txtVal6.CasasDecimais = CType(2, Byte)
        Me.txtVal6.DBCampo = ""
        Me.txtVal6.Existe = False
        Me.txtVal6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVal6.ListaPesquisa = ""
        Me.txtVal6.Location = New System.Drawing.Point(770, 215)
        Me.txtVal6.Mascara = ""
        Me.txtVal6.MinLength = 0
        Me.txtVal6.Name = "txtVal6"
        Me.txtVal6.Obrigatorio = False
        Me.txtVal6.PermiteNegativo = False
        Me.txtVal6.ReadOnly = True
        Me.txtVal6.Service = Nothing
        Me.txtVal6.SimularEnter = True
        Me.txtVal6.Size = New System.Drawing.Size(79, 20)
        Me.txtVal6.Sql = "Filial"
        Me.txtVal6.SQLite = False
        Me.txtVal6.Tabela = Nothing
        Me.txtVal6.TabIndex = 88
        Me.txtVal6.Text = "0,00"
        Me.txtVal6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVal6.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtVal6.txtNome = Nothing
        Me.txtVal6.ValorPadrao = "0,00"
        Me.txtVal6.Value = "0,00"
        '
        'txtCont6
        '
        Me.txtCont6.Aver = ""
        Me.txtCont6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCont6.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCont6.BackColorNormal = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCont6.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCont6.Base = Nothing
        Me.txtCont6.CampoTela = "1"
        Me.txtCont6.CasasDecimais = CType(0, Byte)
        Me.txtCont6.DBCampo = ""
        Me.txtCont6.Existe = False
        Me.txtCont6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont6.ListaPesquisa = ""
        Me.txtCont6.Location = New System.Drawing.Point(733, 215)
        Me.txtCont6.Mascara = ""
        Me.txtCont6.MinLength = 0
        Me.txtCont6.Name = "txtCont6"
        Me.txtCont6.Obrigatorio = False
        Me.txtCont6.PermiteNegativo = False
        Me.txtCont6.ReadOnly = True
        Me.txtCont6.Service = Nothing
        Me.txtCont6.SimularEnter = True
        Me.txtCont6.Size = New System.Drawing.Size(34, 20)
        Me.txtCont6.Sql = "Filial"
        Me.txtCont6.SQLite = False
        Me.txtCont6.Tabela = Nothing
        Me.txtCont6.TabIndex = 87
        Me.txtCont6.Text = "0"
        Me.txtCont6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCont6.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtCont6.txtNome = Nothing
        Me.txtCont6.ValorPadrao = "0"
        Me.txtCont6.Value = "0"
        '
        'txtSaldoLimite
        '
        Me.txtSaldoLimite.Aver = ""
        Me.txtSaldoLimite.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaldoLimite.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSaldoLimite.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSaldoLimite.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtSaldoLimite.Base = Nothing
        Me.txtSaldoLimite.CampoTela = "1"
        Me.txtSaldoLimite.CasasDecimais = CType(2, Byte)
        Me.txtSaldoLimite.DBCampo = ""
        Me.txtSaldoLimite.Existe = False
        Me.txtSaldoLimite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaldoLimite.ListaPesquisa = ""
        Me.txtSaldoLimite.Location = New System.Drawing.Point(324, 216)
        Me.txtSaldoLimite.Mascara = ""
        Me.txtSaldoLimite.MinLength = 0
        Me.txtSaldoLimite.Name = "txtSaldoLimite"
        Me.txtSaldoLimite.Obrigatorio = False
        Me.txtSaldoLimite.PermiteNegativo = False
        Me.txtSaldoLimite.ReadOnly = True
        Me.txtSaldoLimite.Service = Nothing
        Me.txtSaldoLimite.SimularEnter = True
        Me.txtSaldoLimite.Size = New System.Drawing.Size(79, 20)
        Me.txtSaldoLimite.Sql = "Filial"
        Me.txtSaldoLimite.SQLite = False
        Me.txtSaldoLimite.Tabela = Nothing
        Me.txtSaldoLimite.TabIndex = 90
        Me.txtSaldoLimite.Text = "0,00"
        Me.txtSaldoLimite.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSaldoLimite.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtSaldoLimite.txtNome = Nothing
        Me.txtSaldoLimite.ValorPadrao = "0,00"
        Me.txtSaldoLimite.Value = "0,00"
        Me.txtSaldoLimite.Visible = False
        '
        'lblSaldoLimite
        '
        Me.lblSaldoLimite.Location = New System.Drawing.Point(255, 220)
        Me.lblSaldoLimite.Name = "lblSaldoLimite"
        Me.lblSaldoLimite.Size = New System.Drawing.Size(71, 13)
        Me.lblSaldoLimite.TabIndex = 89
        Me.lblSaldoLimite.Text = "lblSaldoLimite"
        Me.lblSaldoLimite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLimiteCredito
        '
        Me.txtLimiteCredito.Aver = ""
        Me.txtLimiteCredito.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteCredito.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLimiteCredito.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtLimiteCredito.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtLimiteCredito.Base = Nothing
        Me.txtLimiteCredito.CampoTela = "1"
        Me.txtLimiteCredito.CasasDecimais = CType(2, Byte)
        Me.txtLimiteCredito.DBCampo = ""
        Me.txtLimiteCredito.Existe = False
        Me.txtLimiteCredito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimiteCredito.ForeColor = System.Drawing.Color.Green
        Me.txtLimiteCredito.ListaPesquisa = ""
        Me.txtLimiteCredito.Location = New System.Drawing.Point(324, 164)
        Me.txtLimiteCredito.Mascara = ""
        Me.txtLimiteCredito.MinLength = 0
        Me.txtLimiteCredito.Name = "txtLimiteCredito"
        Me.txtLimiteCredito.Obrigatorio = False
        Me.txtLimiteCredito.PermiteNegativo = False
        Me.txtLimiteCredito.ReadOnly = True
        Me.txtLimiteCredito.Service = Nothing
        Me.txtLimiteCredito.SimularEnter = True
        Me.txtLimiteCredito.Size = New System.Drawing.Size(79, 20)
        Me.txtLimiteCredito.Sql = "Filial"
        Me.txtLimiteCredito.SQLite = False
        Me.txtLimiteCredito.Tabela = Nothing
        Me.txtLimiteCredito.TabIndex = 92
        Me.txtLimiteCredito.Text = "0,00"
        Me.txtLimiteCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLimiteCredito.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtLimiteCredito.txtNome = Nothing
        Me.txtLimiteCredito.ValorPadrao = "0,00"
        Me.txtLimiteCredito.Value = "0,00"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(253, 167)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "Limite Crédito:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(29, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 93
        Me.Label11.Text = "R/P:"
        '
        'cmbRecPag
        '
        Me.cmbRecPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecPag.FormattingEnabled = True
        Me.cmbRecPag.Items.AddRange(New Object() {"Receber", "Pagar"})
        Me.cmbRecPag.Location = New System.Drawing.Point(65, 85)
        Me.cmbRecPag.Name = "cmbRecPag"
        Me.cmbRecPag.Size = New System.Drawing.Size(85, 21)
        Me.cmbRecPag.TabIndex = 94
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(658, 244)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 13)
        Me.Label12.TabIndex = 95
        Me.Label12.Text = "Valor Selecionado:"
        '
        'txtTotalLiquidar
        '
        Me.txtTotalLiquidar.Aver = ""
        Me.txtTotalLiquidar.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotalLiquidar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotalLiquidar.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTotalLiquidar.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTotalLiquidar.Base = Nothing
        Me.txtTotalLiquidar.CampoTela = "1"
        Me.txtTotalLiquidar.CasasDecimais = CType(2, Byte)
        Me.txtTotalLiquidar.DBCampo = ""
        Me.txtTotalLiquidar.Existe = False
        Me.txtTotalLiquidar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalLiquidar.ListaPesquisa = ""
        Me.txtTotalLiquidar.Location = New System.Drawing.Point(770, 241)
        Me.txtTotalLiquidar.Mascara = ""
        Me.txtTotalLiquidar.MinLength = 0
        Me.txtTotalLiquidar.Name = "txtTotalLiquidar"
        Me.txtTotalLiquidar.Obrigatorio = False
        Me.txtTotalLiquidar.PermiteNegativo = False
        Me.txtTotalLiquidar.ReadOnly = True
        Me.txtTotalLiquidar.Service = Nothing
        Me.txtTotalLiquidar.SimularEnter = True
        Me.txtTotalLiquidar.Size = New System.Drawing.Size(79, 20)
        Me.txtTotalLiquidar.Sql = "Filial"
        Me.txtTotalLiquidar.SQLite = False
        Me.txtTotalLiquidar.Tabela = Nothing
        Me.txtTotalLiquidar.TabIndex = 96
        Me.txtTotalLiquidar.Text = "0,00"
        Me.txtTotalLiquidar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalLiquidar.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtTotalLiquidar.txtNome = Nothing
        Me.txtTotalLiquidar.ValorPadrao = "0,00"
        Me.txtTotalLiquidar.Value = "0,00"
        '
        'cmdNenhumReg
        '
        Me.cmdNenhumReg.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdNenhumReg.AppearanceTheme = CType(1, Namtuk.MyCommandButtonNET.ecAppearanceThemes)
        Me.cmdNenhumReg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdNenhumReg.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdNenhumReg.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdNenhumReg.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdNenhumReg.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdNenhumReg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdNenhumReg.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdNenhumReg.Depth = CType(2, Short)
        Me.cmdNenhumReg.DepthEvent = CType(3, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdNenhumReg.DropDownPicture = Nothing
        Me.cmdNenhumReg.DropDownWidth = CType(18, Short)
        Me.cmdNenhumReg.Enabled = False
        Me.cmdNenhumReg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNenhumReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNenhumReg.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdNenhumReg.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdNenhumReg.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdNenhumReg.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdNenhumReg.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdNenhumReg.Image = Nothing
        Me.cmdNenhumReg.ImageDisabled = Nothing
        Me.cmdNenhumReg.ImageDown = Nothing
        Me.cmdNenhumReg.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdNenhumReg.ImageFocus = Nothing
        Me.cmdNenhumReg.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdNenhumReg.ImageOver = Nothing
        Me.cmdNenhumReg.Location = New System.Drawing.Point(302, 422)
        Me.cmdNenhumReg.Name = "cmdNenhumReg"
        Me.cmdNenhumReg.Size = New System.Drawing.Size(251, 27)
        Me.cmdNenhumReg.TabIndex = 97
        Me.cmdNenhumReg.TabStop = False
        Me.cmdNenhumReg.Text = "Nenhum Registro Encontrado"
        Me.cmdNenhumReg.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdNenhumReg.TextEffectSize = 1.0!
        Me.cmdNenhumReg.TextFadeCycle = CType(-1, Short)
        Me.cmdNenhumReg.TextFadeSpeed = CType(10, Short)
        Me.cmdNenhumReg.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdNenhumReg.UseVisualStyleBackColor = False
        Me.cmdNenhumReg.Visible = False
        '
        'cmbTituloBloqueto
        '
        Me.cmbTituloBloqueto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTituloBloqueto.FormattingEnabled = True
        Me.cmbTituloBloqueto.Items.AddRange(New Object() {"Titulos", "Bloquetos"})
        Me.cmbTituloBloqueto.Location = New System.Drawing.Point(155, 223)
        Me.cmbTituloBloqueto.Name = "cmbTituloBloqueto"
        Me.cmbTituloBloqueto.Size = New System.Drawing.Size(75, 21)
        Me.cmbTituloBloqueto.TabIndex = 98
        Me.cmbTituloBloqueto.Visible = False
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.List1.ForeColor = System.Drawing.Color.Blue
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(409, 86)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(223, 82)
        Me.List1.TabIndex = 99
        '
        'cmbImprimirComprovantePgto
        '
        Me.cmbImprimirComprovantePgto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImprimirComprovantePgto.FormattingEnabled = True
        Me.cmbImprimirComprovantePgto.Items.AddRange(New Object() {"Não Imprimir", "Imprimir"})
        Me.cmbImprimirComprovantePgto.Location = New System.Drawing.Point(286, 85)
        Me.cmbImprimirComprovantePgto.Name = "cmbImprimirComprovantePgto"
        Me.cmbImprimirComprovantePgto.Size = New System.Drawing.Size(117, 21)
        Me.cmbImprimirComprovantePgto.TabIndex = 101
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(240, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "Imprimir:"
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grd.BackgroundColor = System.Drawing.Color.White
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Location = New System.Drawing.Point(0, 313)
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Size = New System.Drawing.Size(861, 207)
        Me.grd.TabIndex = 102
        Me.grd.TabStop = False
        '
        'cmdAteValor
        '
        Me.cmdAteValor.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdAteValor.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAteValor.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAteValor.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdAteValor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAteValor.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdAteValor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAteValor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdAteValor.BorderDrawEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdAteValor.Depth = CType(2, Short)
        Me.cmdAteValor.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdAteValor.DropDownPicture = Nothing
        Me.cmdAteValor.DropDownWidth = CType(18, Short)
        Me.cmdAteValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAteValor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAteValor.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAteValor.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAteValor.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAteValor.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAteValor.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAteValor.Image = My.Resources.Resources.Parcela_24
        Me.cmdAteValor.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAteValor.ImageDisabled = Nothing
        Me.cmdAteValor.ImageDown = Nothing
        Me.cmdAteValor.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdAteValor.ImageFocus = Nothing
        Me.cmdAteValor.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdAteValor.ImageOver = Nothing
        Me.cmdAteValor.Location = New System.Drawing.Point(162, 267)
        Me.cmdAteValor.Name = "cmdAteValor"
        Me.cmdAteValor.ShowFocus = False
        Me.cmdAteValor.Size = New System.Drawing.Size(77, 47)
        Me.cmdAteValor.TabIndex = 103
        Me.cmdAteValor.TabStop = False
        Me.cmdAteValor.Text = "Até o Valor"
        Me.cmdAteValor.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdAteValor.TextEffectSize = 1.0!
        Me.cmdAteValor.TextFadeCycle = CType(-1, Short)
        Me.cmdAteValor.TextFadeSpeed = CType(10, Short)
        Me.cmdAteValor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAteValor.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAteValor.UseVisualStyleBackColor = False
        '
        'txtSaldo
        '
        Me.txtSaldo.Aver = ""
        Me.txtSaldo.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaldo.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSaldo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSaldo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtSaldo.Base = Nothing
        Me.txtSaldo.CampoTela = "1"
        Me.txtSaldo.CasasDecimais = CType(2, Byte)
        Me.txtSaldo.DBCampo = ""
        Me.txtSaldo.Existe = False
        Me.txtSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaldo.ForeColor = System.Drawing.Color.Red
        Me.txtSaldo.ListaPesquisa = ""
        Me.txtSaldo.Location = New System.Drawing.Point(324, 190)
        Me.txtSaldo.Mascara = ""
        Me.txtSaldo.MinLength = 0
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.Obrigatorio = False
        Me.txtSaldo.PermiteNegativo = False
        Me.txtSaldo.ReadOnly = True
        Me.txtSaldo.Service = Nothing
        Me.txtSaldo.SimularEnter = True
        Me.txtSaldo.Size = New System.Drawing.Size(79, 20)
        Me.txtSaldo.Sql = "Filial"
        Me.txtSaldo.SQLite = False
        Me.txtSaldo.Tabela = Nothing
        Me.txtSaldo.TabIndex = 105
        Me.txtSaldo.Text = "0,00"
        Me.txtSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSaldo.TipoCampo = CType(1, TextBox.Net.TextBoxEx.TipoCampoConstants)
        Me.txtSaldo.txtNome = Nothing
        Me.txtSaldo.ValorPadrao = "0,00"
        Me.txtSaldo.Value = "0,00"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(289, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 104
        Me.Label14.Text = "Saldo:"
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(861, 72)
        Me.pnCabecalho.TabIndex = 173
        '
        'cmdImprimirExtrato
        '
        Me.cmdImprimirExtrato.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdImprimirExtrato.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimirExtrato.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimirExtrato.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdImprimirExtrato.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimirExtrato.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdImprimirExtrato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdImprimirExtrato.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdImprimirExtrato.BorderDrawEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdImprimirExtrato.Depth = CType(2, Short)
        Me.cmdImprimirExtrato.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdImprimirExtrato.DropDownPicture = Nothing
        Me.cmdImprimirExtrato.DropDownWidth = CType(18, Short)
        Me.cmdImprimirExtrato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimirExtrato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimirExtrato.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdImprimirExtrato.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdImprimirExtrato.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdImprimirExtrato.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdImprimirExtrato.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdImprimirExtrato.Image = Nothing
        Me.cmdImprimirExtrato.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdImprimirExtrato.ImageDisabled = Nothing
        Me.cmdImprimirExtrato.ImageDown = Nothing
        Me.cmdImprimirExtrato.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdImprimirExtrato.ImageFocus = Nothing
        Me.cmdImprimirExtrato.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdImprimirExtrato.ImageOver = Nothing
        Me.cmdImprimirExtrato.Location = New System.Drawing.Point(239, 267)
        Me.cmdImprimirExtrato.Name = "cmdImprimirExtrato"
        Me.cmdImprimirExtrato.ShowFocus = False
        Me.cmdImprimirExtrato.Size = New System.Drawing.Size(64, 47)
        Me.cmdImprimirExtrato.TabIndex = 174
        Me.cmdImprimirExtrato.TabStop = False
        Me.cmdImprimirExtrato.Text = "Imprimir Extrato"
        Me.cmdImprimirExtrato.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdImprimirExtrato.TextEffectSize = 1.0!
        Me.cmdImprimirExtrato.TextFadeCycle = CType(-1, Short)
        Me.cmdImprimirExtrato.TextFadeSpeed = CType(10, Short)
        Me.cmdImprimirExtrato.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdImprimirExtrato.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdImprimirExtrato.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.Appearance = CType(7, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdSair.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSair.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSair.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSair.BorderDrawEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdSair.Depth = CType(2, Short)
        Me.cmdSair.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdSair.DropDownPicture = Nothing
        Me.cmdSair.DropDownWidth = CType(18, Short)
        Me.cmdSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSair.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSair.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSair.Image = My.Resources.Resources.Fechar_24
        Me.cmdSair.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSair.ImageDisabled = Nothing
        Me.cmdSair.ImageDown = Nothing
        Me.cmdSair.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdSair.ImageFocus = Nothing
        Me.cmdSair.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdSair.ImageOver = Nothing
        Me.cmdSair.Location = New System.Drawing.Point(303, 267)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.ShowFocus = False
        Me.cmdSair.Size = New System.Drawing.Size(51, 47)
        Me.cmdSair.TabIndex = 175
        Me.cmdSair.TabStop = False
        Me.cmdSair.Text = "Sair"
        Me.cmdSair.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdSair.TextEffectSize = 1.0!
        Me.cmdSair.TextFadeCycle = CType(-1, Short)
        Me.cmdSair.TextFadeSpeed = CType(10, Short)
        Me.cmdSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSair.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'frmExtratoCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(861, 520)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdImprimirExtrato)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.txtSaldo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmdAteValor)
        Me.Controls.Add(Me.cmbImprimirComprovantePgto)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.cmbTituloBloqueto)
        Me.Controls.Add(Me.cmdNenhumReg)
        Me.Controls.Add(Me.txtTotalLiquidar)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmbRecPag)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtLimiteCredito)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSaldoLimite)
        Me.Controls.Add(Me.lblSaldoLimite)
        Me.Controls.Add(Me.txtVal6)
        Me.Controls.Add(Me.txtCont6)
        Me.Controls.Add(Me.txtVal5)
        Me.Controls.Add(Me.txtCont5)
        Me.Controls.Add(Me.txtVal4)
        Me.Controls.Add(Me.txtCont4)
        Me.Controls.Add(Me.txtVal3)
        Me.Controls.Add(Me.txtCont3)
        Me.Controls.Add(Me.txtVal2)
        Me.Controls.Add(Me.txtCont2)
        Me.Controls.Add(Me.txtVal1)
        Me.Controls.Add(Me.txtCont1)
        Me.Controls.Add(Me.txtVal0)
        Me.Controls.Add(Me.txtCont0)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkDados)
        Me.Controls.Add(Me.chkIgnorarJuroMora)
        Me.Controls.Add(Me.chkComProduto)
        Me.Controls.Add(Me.chkSomenteAberto)
        Me.Controls.Add(Me.cmdConsultar)
        Me.Controls.Add(Me.txtDataF)
        Me.Controls.Add(Me.lblDataFinal)
        Me.Controls.Add(Me.txtDataI)
        Me.Controls.Add(Me.lblDataInicial)
        Me.Controls.Add(Me.txtNomeForcli)
        Me.Controls.Add(Me.cmdListaForcli)
        Me.Controls.Add(Me.txtForcli)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNomeFilial)
        Me.Controls.Add(Me.cmdListaFilial)
        Me.Controls.Add(Me.txtFilial)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdNenhum)
        Me.Controls.Add(Me.cmdTodos)
        Me.Controls.Add(Me.cmdLiquidar)
        Me.Controls.Add(Me.MyCommandButtonNET1)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtratoCliente"
        Me.ShowInTaskbar = False
        Me.Text = "Situação do Cliente\Fornecedor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
