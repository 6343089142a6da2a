<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheques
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmbTipoCheque = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAgencia = New TextBox.Net.TextBoxEx()
        Me.txtConta = New TextBox.Net.TextBoxEx()
        Me.txtC1 = New TextBox.Net.TextBoxEx()
        Me.txtCheque = New TextBox.Net.TextBoxEx()
        Me.txtC2 = New TextBox.Net.TextBoxEx()
        Me.txtComp = New TextBox.Net.TextBoxEx()
        Me.txtC3 = New TextBox.Net.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNomeConvenio = New TextBox.Net.TextBoxEx()
        Me.cmdListaConvenio = New Namtuk.MyCommandButtonNET()
        Me.txtConvenio = New TextBox.Net.TextBoxEx()
        Me.chkEmitenteIgual = New System.Windows.Forms.CheckBox()
        Me.TipoDocumento1 = New System.Windows.Forms.ComboBox()
        Me.txtNomeCliente = New TextBox.Net.TextBoxEx()
        Me.cmdListaCliente = New Namtuk.MyCommandButtonNET()
        Me.txtCliente = New TextBox.Net.TextBoxEx()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lblForcli = New System.Windows.Forms.Label()
        Me.txtNomeForcli = New TextBox.Net.TextBoxEx()
        Me.txtForcli = New TextBox.Net.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNomeBanco = New TextBox.Net.TextBoxEx()
        Me.cmdListaBanco = New Namtuk.MyCommandButtonNET()
        Me.txtBancoDestino = New TextBox.Net.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLote = New TextBox.Net.TextBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtSerie = New TextBox.Net.TextBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDataVcto = New TextBox.Net.TextBoxEx()
        Me.txtData = New TextBox.Net.TextBoxEx()
        Me.lblDataInicial = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtConsultaCMC7 = New TextBox.Net.TextBoxEx()
        Me.lblBloqueado = New System.Windows.Forms.Label()
        Me.txtBanco = New TextBox.Net.TextBoxEx()
        Me.SuspendLayout()
        '
        'cmbTipoCheque
        '
        Me.cmbTipoCheque.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoCheque.FormattingEnabled = True
        Me.cmbTipoCheque.Items.AddRange(New Object() {"5-Normal/Padrão", "8-Tributário", "9-Administrativo"})
        Me.cmbTipoCheque.Location = New System.Drawing.Point(152, 12)
        Me.cmbTipoCheque.Name = "cmbTipoCheque"
        Me.cmbTipoCheque.Size = New System.Drawing.Size(107, 21)
        Me.cmbTipoCheque.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(78, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tipo Cheque:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(153, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(393, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = " Banco  Agência  C1    Conta      C2  Cheque    C3 Comp"
        '
        'txtAgencia
        '
        Me.txtAgencia.Aver = "AGÊNCIA"
        Me.txtAgencia.BackColor = System.Drawing.Color.MistyRose
        Me.txtAgencia.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAgencia.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtAgencia.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtAgencia.Base = Nothing
        Me.txtAgencia.CampoTela = "1"
        Me.txtAgencia.CasasDecimais = CType(0, Byte)
        Me.txtAgencia.DBCampo = ""
        Me.txtAgencia.Existe = True
        Me.txtAgencia.ListaPesquisa = ""
        Me.txtAgencia.Location = New System.Drawing.Point(205, 84)
        Me.txtAgencia.Mascara = ""
        Me.txtAgencia.MaxLength = 11
        Me.txtAgencia.MinLength = 0
        Me.txtAgencia.Name = "txtAgencia"
        Me.txtAgencia.Obrigatorio = True
        Me.txtAgencia.PermiteNegativo = False
        Me.txtAgencia.SimularEnter = True
        Me.txtAgencia.Size = New System.Drawing.Size(63, 20)
        Me.txtAgencia.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtAgencia.Tabela = Nothing
        Me.txtAgencia.TabIndex = 3
        Me.txtAgencia.Text = "0"
        Me.txtAgencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAgencia.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtAgencia.txtNome = Nothing
        Me.txtAgencia.ValorPadrao = "0"
        Me.txtAgencia.Value = "0"
        '
        'txtConta
        '
        Me.txtConta.Aver = "CONTA"
        Me.txtConta.BackColor = System.Drawing.Color.MistyRose
        Me.txtConta.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConta.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtConta.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtConta.Base = Nothing
        Me.txtConta.CampoTela = "1"
        Me.txtConta.CasasDecimais = CType(0, Byte)
        Me.txtConta.DBCampo = ""
        Me.txtConta.Existe = True
        Me.txtConta.ListaPesquisa = ""
        Me.txtConta.Location = New System.Drawing.Point(292, 84)
        Me.txtConta.Mascara = ""
        Me.txtConta.MaxLength = 11
        Me.txtConta.MinLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Obrigatorio = True
        Me.txtConta.PermiteNegativo = False
        Me.txtConta.SimularEnter = True
        Me.txtConta.Size = New System.Drawing.Size(97, 20)
        Me.txtConta.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtConta.Tabela = Nothing
        Me.txtConta.TabIndex = 5
        Me.txtConta.Text = "0"
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtConta.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtConta.txtNome = Nothing
        Me.txtConta.ValorPadrao = "0"
        Me.txtConta.Value = "0"
        '
        'txtC1
        '
        Me.txtC1.Aver = "C1"
        Me.txtC1.BackColor = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC1.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC1.Base = Nothing
        Me.txtC1.CampoTela = "1"
        Me.txtC1.CasasDecimais = CType(0, Byte)
        Me.txtC1.DBCampo = ""
        Me.txtC1.Existe = True
        Me.txtC1.ListaPesquisa = ""
        Me.txtC1.Location = New System.Drawing.Point(272, 84)
        Me.txtC1.Mascara = ""
        Me.txtC1.MaxLength = 34
        Me.txtC1.MinLength = 0
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Obrigatorio = False
        Me.txtC1.PermiteNegativo = False
        Me.txtC1.SimularEnter = True
        Me.txtC1.Size = New System.Drawing.Size(16, 20)
        Me.txtC1.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtC1.Tabela = Nothing
        Me.txtC1.TabIndex = 4
        Me.txtC1.Text = "0"
        Me.txtC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC1.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtC1.txtNome = Nothing
        Me.txtC1.ValorPadrao = "0"
        Me.txtC1.Value = "0"
        '
        'txtCheque
        '
        Me.txtCheque.Aver = "CHEQUE"
        Me.txtCheque.BackColor = System.Drawing.Color.MistyRose
        Me.txtCheque.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCheque.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCheque.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCheque.Base = Nothing
        Me.txtCheque.CampoTela = "1"
        Me.txtCheque.CasasDecimais = CType(0, Byte)
        Me.txtCheque.DBCampo = ""
        Me.txtCheque.Existe = True
        Me.txtCheque.ListaPesquisa = ""
        Me.txtCheque.Location = New System.Drawing.Point(413, 84)
        Me.txtCheque.Mascara = ""
        Me.txtCheque.MaxLength = 14
        Me.txtCheque.MinLength = 0
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.Obrigatorio = True
        Me.txtCheque.PermiteNegativo = False
        Me.txtCheque.SimularEnter = True
        Me.txtCheque.Size = New System.Drawing.Size(72, 20)
        Me.txtCheque.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtCheque.Tabela = Nothing
        Me.txtCheque.TabIndex = 7
        Me.txtCheque.Text = "0"
        Me.txtCheque.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCheque.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtCheque.txtNome = Nothing
        Me.txtCheque.ValorPadrao = "0"
        Me.txtCheque.Value = "0"
        '
        'txtC2
        '
        Me.txtC2.Aver = "C2"
        Me.txtC2.BackColor = System.Drawing.SystemColors.Window
        Me.txtC2.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC2.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC2.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC2.Base = Nothing
        Me.txtC2.CampoTela = "1"
        Me.txtC2.CasasDecimais = CType(0, Byte)
        Me.txtC2.DBCampo = ""
        Me.txtC2.Existe = True
        Me.txtC2.ListaPesquisa = ""
        Me.txtC2.Location = New System.Drawing.Point(393, 84)
        Me.txtC2.Mascara = ""
        Me.txtC2.MaxLength = 34
        Me.txtC2.MinLength = 0
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Obrigatorio = False
        Me.txtC2.PermiteNegativo = False
        Me.txtC2.SimularEnter = True
        Me.txtC2.Size = New System.Drawing.Size(16, 20)
        Me.txtC2.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtC2.Tabela = Nothing
        Me.txtC2.TabIndex = 6
        Me.txtC2.Text = "0"
        Me.txtC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC2.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtC2.txtNome = Nothing
        Me.txtC2.ValorPadrao = "0"
        Me.txtC2.Value = "0"
        '
        'txtComp
        '
        Me.txtComp.Aver = "COMP"
        Me.txtComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtComp.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComp.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtComp.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtComp.Base = Nothing
        Me.txtComp.CampoTela = "1"
        Me.txtComp.CasasDecimais = CType(0, Byte)
        Me.txtComp.DBCampo = ""
        Me.txtComp.Existe = True
        Me.txtComp.ListaPesquisa = ""
        Me.txtComp.Location = New System.Drawing.Point(509, 84)
        Me.txtComp.Mascara = ""
        Me.txtComp.MaxLength = 3
        Me.txtComp.MinLength = 0
        Me.txtComp.Name = "txtComp"
        Me.txtComp.Obrigatorio = False
        Me.txtComp.PermiteNegativo = False
        Me.txtComp.SimularEnter = True
        Me.txtComp.Size = New System.Drawing.Size(37, 20)
        Me.txtComp.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtComp.Tabela = Nothing
        Me.txtComp.TabIndex = 9
        Me.txtComp.Text = "0"
        Me.txtComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComp.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtComp.txtNome = Nothing
        Me.txtComp.ValorPadrao = "0"
        Me.txtComp.Value = "0"
        '
        'txtC3
        '
        Me.txtC3.Aver = "C3"
        Me.txtC3.BackColor = System.Drawing.SystemColors.Window
        Me.txtC3.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC3.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC3.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC3.Base = Nothing
        Me.txtC3.CampoTela = "1"
        Me.txtC3.CasasDecimais = CType(0, Byte)
        Me.txtC3.DBCampo = ""
        Me.txtC3.Existe = True
        Me.txtC3.ListaPesquisa = ""
        Me.txtC3.Location = New System.Drawing.Point(489, 84)
        Me.txtC3.Mascara = ""
        Me.txtC3.MaxLength = 34
        Me.txtC3.MinLength = 0
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Obrigatorio = False
        Me.txtC3.PermiteNegativo = False
        Me.txtC3.SimularEnter = True
        Me.txtC3.Size = New System.Drawing.Size(16, 20)
        Me.txtC3.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtC3.Tabela = Nothing
        Me.txtC3.TabIndex = 8
        Me.txtC3.Text = "0"
        Me.txtC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC3.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtC3.txtNome = Nothing
        Me.txtC3.ValorPadrao = "0"
        Me.txtC3.Value = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(94, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Convênio:"
        '
        'txtNomeConvenio
        '
        Me.txtNomeConvenio.Aver = ""
        Me.txtNomeConvenio.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeConvenio.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeConvenio.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeConvenio.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeConvenio.Base = Nothing
        Me.txtNomeConvenio.CampoTela = "1"
        Me.txtNomeConvenio.CasasDecimais = CType(0, Byte)
        Me.txtNomeConvenio.DBCampo = ""
        Me.txtNomeConvenio.Enabled = False
        Me.txtNomeConvenio.Existe = False
        Me.txtNomeConvenio.ListaPesquisa = ""
        Me.txtNomeConvenio.Location = New System.Drawing.Point(247, 39)
        Me.txtNomeConvenio.Mascara = ""
        Me.txtNomeConvenio.MinLength = 0
        Me.txtNomeConvenio.Name = "txtNomeConvenio"
        Me.txtNomeConvenio.Obrigatorio = False
        Me.txtNomeConvenio.PermiteNegativo = False
        Me.txtNomeConvenio.SimularEnter = True
        Me.txtNomeConvenio.Size = New System.Drawing.Size(299, 20)
        Me.txtNomeConvenio.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeConvenio.Tabela = Nothing
        Me.txtNomeConvenio.TabIndex = 25
        Me.txtNomeConvenio.TabStop = False
        Me.txtNomeConvenio.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtNomeConvenio.txtNome = Nothing
        Me.txtNomeConvenio.ValorPadrao = ""
        Me.txtNomeConvenio.Value = ""
        '
        'cmdListaConvenio
        '
        Me.cmdListaConvenio.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.VistaApplButton
        Me.cmdListaConvenio.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Normal
        Me.cmdListaConvenio.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.NineXP
        Me.cmdListaConvenio.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaConvenio.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaConvenio.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaConvenio.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaConvenio.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaConvenio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaConvenio.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaConvenio.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Gotfocus
        Me.cmdListaConvenio.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.classic
        Me.cmdListaConvenio.Depth = CType(2, Short)
        Me.cmdListaConvenio.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MousePress
        Me.cmdListaConvenio.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdListaConvenio.DropDownPicture = Nothing
        Me.cmdListaConvenio.DropDownWidth = CType(18, Short)
        Me.cmdListaConvenio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaConvenio.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaConvenio.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaConvenio.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaConvenio.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaConvenio.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaConvenio.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.None
        Me.cmdListaConvenio.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaConvenio.ImageDisabled = Nothing
        Me.cmdListaConvenio.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaConvenio.ImageDown = Nothing
        Me.cmdListaConvenio.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaConvenio.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.NoEffect
        Me.cmdListaConvenio.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaConvenio.ImageFocus = Nothing
        Me.cmdListaConvenio.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaConvenio.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaConvenio.ImageOver = Nothing
        Me.cmdListaConvenio.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaConvenio.Location = New System.Drawing.Point(219, 37)
        Me.cmdListaConvenio.Name = "cmdListaConvenio"
        Me.cmdListaConvenio.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaConvenio.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaConvenio.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Othersystem
        Me.cmdListaConvenio.TabIndex = 24
        Me.cmdListaConvenio.TabStop = False
        Me.cmdListaConvenio.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.NoEffect
        Me.cmdListaConvenio.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaConvenio.TextEffectSize = 1.0!
        Me.cmdListaConvenio.TextFadeCycle = CType(-1, Short)
        Me.cmdListaConvenio.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaConvenio.TextFadeSpeed = CType(10, Short)
        Me.cmdListaConvenio.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaConvenio.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdListaConvenio.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Windows2000
        Me.cmdListaConvenio.UseVisualStyleBackColor = False
        '
        'txtConvenio
        '
        Me.txtConvenio.Aver = "CONVÊNIO"
        Me.txtConvenio.BackColor = System.Drawing.SystemColors.Window
        Me.txtConvenio.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConvenio.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtConvenio.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtConvenio.Base = Nothing
        Me.txtConvenio.CampoTela = "1"
        Me.txtConvenio.CasasDecimais = CType(0, Byte)
        Me.txtConvenio.DBCampo = ""
        Me.txtConvenio.Existe = False
        Me.txtConvenio.ListaPesquisa = ""
        Me.txtConvenio.Location = New System.Drawing.Point(152, 39)
        Me.txtConvenio.Mascara = ""
        Me.txtConvenio.MinLength = 0
        Me.txtConvenio.Name = "txtConvenio"
        Me.txtConvenio.Obrigatorio = False
        Me.txtConvenio.PermiteNegativo = False
        Me.txtConvenio.SimularEnter = True
        Me.txtConvenio.Size = New System.Drawing.Size(65, 20)
        Me.txtConvenio.Sql = "Select * from T Where Codigo = ?"
        Me.txtConvenio.Tabela = Nothing
        Me.txtConvenio.TabIndex = 1
        Me.txtConvenio.Text = "0"
        Me.txtConvenio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtConvenio.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtConvenio.txtNome = Nothing
        Me.txtConvenio.ValorPadrao = "0"
        Me.txtConvenio.Value = "0"
        '
        'chkEmitenteIgual
        '
        Me.chkEmitenteIgual.AutoSize = True
        Me.chkEmitenteIgual.Checked = True
        Me.chkEmitenteIgual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmitenteIgual.Location = New System.Drawing.Point(152, 110)
        Me.chkEmitenteIgual.Name = "chkEmitenteIgual"
        Me.chkEmitenteIgual.Size = New System.Drawing.Size(160, 17)
        Me.chkEmitenteIgual.TabIndex = 10
        Me.chkEmitenteIgual.Text = "Emitente e cliente são iguais"
        Me.chkEmitenteIgual.UseVisualStyleBackColor = True
        '
        'TipoDocumento1
        '
        Me.TipoDocumento1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoDocumento1.Enabled = False
        Me.TipoDocumento1.FormattingEnabled = True
        Me.TipoDocumento1.Items.AddRange(New Object() {"1-CNPJ", "2-CPF"})
        Me.TipoDocumento1.Location = New System.Drawing.Point(152, 129)
        Me.TipoDocumento1.Name = "TipoDocumento1"
        Me.TipoDocumento1.Size = New System.Drawing.Size(65, 21)
        Me.TipoDocumento1.TabIndex = 11
        '
        'txtNomeCliente
        '
        Me.txtNomeCliente.Aver = ""
        Me.txtNomeCliente.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeCliente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeCliente.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeCliente.Base = Nothing
        Me.txtNomeCliente.CampoTela = "1"
        Me.txtNomeCliente.CasasDecimais = CType(0, Byte)
        Me.txtNomeCliente.DBCampo = ""
        Me.txtNomeCliente.Enabled = False
        Me.txtNomeCliente.Existe = False
        Me.txtNomeCliente.ListaPesquisa = ""
        Me.txtNomeCliente.Location = New System.Drawing.Point(354, 129)
        Me.txtNomeCliente.Mascara = ""
        Me.txtNomeCliente.MinLength = 0
        Me.txtNomeCliente.Name = "txtNomeCliente"
        Me.txtNomeCliente.Obrigatorio = False
        Me.txtNomeCliente.PermiteNegativo = False
        Me.txtNomeCliente.SimularEnter = True
        Me.txtNomeCliente.Size = New System.Drawing.Size(192, 20)
        Me.txtNomeCliente.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeCliente.Tabela = Nothing
        Me.txtNomeCliente.TabIndex = 31
        Me.txtNomeCliente.TabStop = False
        Me.txtNomeCliente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtNomeCliente.txtNome = Nothing
        Me.txtNomeCliente.ValorPadrao = ""
        Me.txtNomeCliente.Value = ""
        '
        'cmdListaCliente
        '
        Me.cmdListaCliente.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.VistaApplButton
        Me.cmdListaCliente.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Normal
        Me.cmdListaCliente.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.NineXP
        Me.cmdListaCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaCliente.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaCliente.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Gotfocus
        Me.cmdListaCliente.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.classic
        Me.cmdListaCliente.Depth = CType(2, Short)
        Me.cmdListaCliente.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MousePress
        Me.cmdListaCliente.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdListaCliente.DropDownPicture = Nothing
        Me.cmdListaCliente.DropDownWidth = CType(18, Short)
        Me.cmdListaCliente.Enabled = False
        Me.cmdListaCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaCliente.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaCliente.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaCliente.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.None
        Me.cmdListaCliente.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaCliente.ImageDisabled = Nothing
        Me.cmdListaCliente.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaCliente.ImageDown = Nothing
        Me.cmdListaCliente.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaCliente.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.NoEffect
        Me.cmdListaCliente.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaCliente.ImageFocus = Nothing
        Me.cmdListaCliente.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaCliente.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.ImageOver = Nothing
        Me.cmdListaCliente.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaCliente.Location = New System.Drawing.Point(326, 126)
        Me.cmdListaCliente.Name = "cmdListaCliente"
        Me.cmdListaCliente.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaCliente.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaCliente.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Othersystem
        Me.cmdListaCliente.TabIndex = 30
        Me.cmdListaCliente.TabStop = False
        Me.cmdListaCliente.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.NoEffect
        Me.cmdListaCliente.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaCliente.TextEffectSize = 1.0!
        Me.cmdListaCliente.TextFadeCycle = CType(-1, Short)
        Me.cmdListaCliente.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaCliente.TextFadeSpeed = CType(10, Short)
        Me.cmdListaCliente.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdListaCliente.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Windows2000
        Me.cmdListaCliente.UseVisualStyleBackColor = False
        '
        'txtCliente
        '
        Me.txtCliente.Aver = ""
        Me.txtCliente.BackColor = System.Drawing.SystemColors.Window
        Me.txtCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCliente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCliente.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCliente.Base = Nothing
        Me.txtCliente.CampoTela = "1"
        Me.txtCliente.CasasDecimais = CType(0, Byte)
        Me.txtCliente.DBCampo = ""
        Me.txtCliente.Enabled = False
        Me.txtCliente.Existe = False
        Me.txtCliente.ListaPesquisa = ""
        Me.txtCliente.Location = New System.Drawing.Point(219, 129)
        Me.txtCliente.Mascara = "___.___.___-__"
        Me.txtCliente.MaxLength = 14
        Me.txtCliente.MinLength = 0
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Obrigatorio = False
        Me.txtCliente.PermiteNegativo = False
        Me.txtCliente.SimularEnter = True
        Me.txtCliente.Size = New System.Drawing.Size(104, 20)
        Me.txtCliente.Sql = "Select * from T Where Codigo = ?"
        Me.txtCliente.Tabela = Nothing
        Me.txtCliente.TabIndex = 12
        Me.txtCliente.Text = "___.___.___-__"
        Me.txtCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCliente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtCliente.txtNome = Nothing
        Me.txtCliente.ValorPadrao = "0"
        Me.txtCliente.Value = "___.___.___-__"
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Enabled = False
        Me.lblCliente.Location = New System.Drawing.Point(98, 133)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(51, 13)
        Me.lblCliente.TabIndex = 32
        Me.lblCliente.Text = "Emitente:"
        '
        'lblForcli
        '
        Me.lblForcli.AutoSize = True
        Me.lblForcli.Enabled = False
        Me.lblForcli.Location = New System.Drawing.Point(107, 159)
        Me.lblForcli.Name = "lblForcli"
        Me.lblForcli.Size = New System.Drawing.Size(42, 13)
        Me.lblForcli.TabIndex = 37
        Me.lblForcli.Text = "Cliente:"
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
        Me.txtNomeForcli.Location = New System.Drawing.Point(219, 156)
        Me.txtNomeForcli.Mascara = ""
        Me.txtNomeForcli.MinLength = 0
        Me.txtNomeForcli.Name = "txtNomeForcli"
        Me.txtNomeForcli.Obrigatorio = False
        Me.txtNomeForcli.PermiteNegativo = False
        Me.txtNomeForcli.SimularEnter = True
        Me.txtNomeForcli.Size = New System.Drawing.Size(327, 20)
        Me.txtNomeForcli.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeForcli.Tabela = Nothing
        Me.txtNomeForcli.TabIndex = 36
        Me.txtNomeForcli.TabStop = False
        Me.txtNomeForcli.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtNomeForcli.txtNome = Nothing
        Me.txtNomeForcli.ValorPadrao = ""
        Me.txtNomeForcli.Value = ""
        '
        'txtForcli
        '
        Me.txtForcli.Aver = "CODIGO DO CLIENTE"
        Me.txtForcli.BackColor = System.Drawing.SystemColors.Window
        Me.txtForcli.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtForcli.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtForcli.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtForcli.Base = Nothing
        Me.txtForcli.CampoTela = "1"
        Me.txtForcli.CasasDecimais = CType(0, Byte)
        Me.txtForcli.DBCampo = ""
        Me.txtForcli.Enabled = False
        Me.txtForcli.Existe = False
        Me.txtForcli.ListaPesquisa = ""
        Me.txtForcli.Location = New System.Drawing.Point(152, 156)
        Me.txtForcli.Mascara = ""
        Me.txtForcli.MaxLength = 7
        Me.txtForcli.MinLength = 0
        Me.txtForcli.Name = "txtForcli"
        Me.txtForcli.Obrigatorio = False
        Me.txtForcli.PermiteNegativo = False
        Me.txtForcli.SimularEnter = True
        Me.txtForcli.Size = New System.Drawing.Size(65, 20)
        Me.txtForcli.Sql = "Select * from T Where Codigo = ?"
        Me.txtForcli.Tabela = Nothing
        Me.txtForcli.TabIndex = 13
        Me.txtForcli.Text = "0"
        Me.txtForcli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtForcli.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtForcli.txtNome = Nothing
        Me.txtForcli.ValorPadrao = "0"
        Me.txtForcli.Value = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(69, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Banco Destino:"
        '
        'txtNomeBanco
        '
        Me.txtNomeBanco.Aver = ""
        Me.txtNomeBanco.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeBanco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeBanco.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeBanco.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeBanco.Base = Nothing
        Me.txtNomeBanco.CampoTela = "1"
        Me.txtNomeBanco.CasasDecimais = CType(0, Byte)
        Me.txtNomeBanco.DBCampo = ""
        Me.txtNomeBanco.Enabled = False
        Me.txtNomeBanco.Existe = False
        Me.txtNomeBanco.ListaPesquisa = ""
        Me.txtNomeBanco.Location = New System.Drawing.Point(247, 183)
        Me.txtNomeBanco.Mascara = ""
        Me.txtNomeBanco.MinLength = 0
        Me.txtNomeBanco.Name = "txtNomeBanco"
        Me.txtNomeBanco.Obrigatorio = False
        Me.txtNomeBanco.PermiteNegativo = False
        Me.txtNomeBanco.SimularEnter = True
        Me.txtNomeBanco.Size = New System.Drawing.Size(299, 20)
        Me.txtNomeBanco.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeBanco.Tabela = Nothing
        Me.txtNomeBanco.TabIndex = 40
        Me.txtNomeBanco.TabStop = False
        Me.txtNomeBanco.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtNomeBanco.txtNome = Nothing
        Me.txtNomeBanco.ValorPadrao = ""
        Me.txtNomeBanco.Value = ""
        '
        'cmdListaBanco
        '
        Me.cmdListaBanco.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.VistaApplButton
        Me.cmdListaBanco.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Normal
        Me.cmdListaBanco.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.NineXP
        Me.cmdListaBanco.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaBanco.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaBanco.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaBanco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaBanco.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaBanco.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaBanco.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaBanco.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Gotfocus
        Me.cmdListaBanco.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.classic
        Me.cmdListaBanco.Depth = CType(2, Short)
        Me.cmdListaBanco.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MousePress
        Me.cmdListaBanco.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdListaBanco.DropDownPicture = Nothing
        Me.cmdListaBanco.DropDownWidth = CType(18, Short)
        Me.cmdListaBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaBanco.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaBanco.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaBanco.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaBanco.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaBanco.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaBanco.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.None
        Me.cmdListaBanco.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaBanco.ImageDisabled = Nothing
        Me.cmdListaBanco.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaBanco.ImageDown = Nothing
        Me.cmdListaBanco.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaBanco.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.NoEffect
        Me.cmdListaBanco.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaBanco.ImageFocus = Nothing
        Me.cmdListaBanco.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaBanco.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaBanco.ImageOver = Nothing
        Me.cmdListaBanco.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.NoFilter
        Me.cmdListaBanco.Location = New System.Drawing.Point(219, 180)
        Me.cmdListaBanco.Name = "cmdListaBanco"
        Me.cmdListaBanco.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaBanco.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaBanco.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Othersystem
        Me.cmdListaBanco.TabIndex = 39
        Me.cmdListaBanco.TabStop = False
        Me.cmdListaBanco.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.NoEffect
        Me.cmdListaBanco.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaBanco.TextEffectSize = 1.0!
        Me.cmdListaBanco.TextFadeCycle = CType(-1, Short)
        Me.cmdListaBanco.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.Mouseover
        Me.cmdListaBanco.TextFadeSpeed = CType(10, Short)
        Me.cmdListaBanco.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaBanco.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdListaBanco.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Windows2000
        Me.cmdListaBanco.UseVisualStyleBackColor = False
        '
        'txtBancoDestino
        '
        Me.txtBancoDestino.Aver = "BANCO DESTINO"
        Me.txtBancoDestino.BackColor = System.Drawing.SystemColors.Window
        Me.txtBancoDestino.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBancoDestino.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtBancoDestino.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtBancoDestino.Base = Nothing
        Me.txtBancoDestino.CampoTela = "1"
        Me.txtBancoDestino.CasasDecimais = CType(0, Byte)
        Me.txtBancoDestino.DBCampo = ""
        Me.txtBancoDestino.Existe = False
        Me.txtBancoDestino.ListaPesquisa = ""
        Me.txtBancoDestino.Location = New System.Drawing.Point(152, 183)
        Me.txtBancoDestino.Mascara = ""
        Me.txtBancoDestino.MaxLength = 4
        Me.txtBancoDestino.MinLength = 0
        Me.txtBancoDestino.Name = "txtBancoDestino"
        Me.txtBancoDestino.Obrigatorio = False
        Me.txtBancoDestino.PermiteNegativo = False
        Me.txtBancoDestino.SimularEnter = True
        Me.txtBancoDestino.Size = New System.Drawing.Size(65, 20)
        Me.txtBancoDestino.Sql = "Select * from T Where Codigo = ?"
        Me.txtBancoDestino.Tabela = Nothing
        Me.txtBancoDestino.TabIndex = 14
        Me.txtBancoDestino.Text = "0"
        Me.txtBancoDestino.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBancoDestino.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtBancoDestino.txtNome = Nothing
        Me.txtBancoDestino.ValorPadrao = "0"
        Me.txtBancoDestino.Value = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(118, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Lote:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLote
        '
        Me.txtLote.Aver = "LOTE"
        Me.txtLote.BackColor = System.Drawing.SystemColors.Window
        Me.txtLote.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLote.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtLote.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtLote.Base = Nothing
        Me.txtLote.CampoTela = "1"
        Me.txtLote.CasasDecimais = CType(0, Byte)
        Me.txtLote.DBCampo = ""
        Me.txtLote.Existe = False
        Me.txtLote.ListaPesquisa = ""
        Me.txtLote.Location = New System.Drawing.Point(152, 209)
        Me.txtLote.Mascara = ""
        Me.txtLote.MaxLength = 6
        Me.txtLote.MinLength = 0
        Me.txtLote.Name = "txtLote"
        Me.txtLote.Obrigatorio = False
        Me.txtLote.PermiteNegativo = False
        Me.txtLote.SimularEnter = True
        Me.txtLote.Size = New System.Drawing.Size(65, 20)
        Me.txtLote.Sql = "Select * from T Where Codigo = ?"
        Me.txtLote.Tabela = Nothing
        Me.txtLote.TabIndex = 15
        Me.txtLote.Text = "0"
        Me.txtLote.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLote.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtLote.txtNome = Nothing
        Me.txtLote.ValorPadrao = "0"
        Me.txtLote.Value = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(60, 238)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "Série do Cheque:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSerie
        '
        Me.txtSerie.Aver = "SÉRIE"
        Me.txtSerie.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerie.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSerie.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSerie.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtSerie.Base = Nothing
        Me.txtSerie.CampoTela = "1"
        Me.txtSerie.CasasDecimais = CType(0, Byte)
        Me.txtSerie.DBCampo = ""
        Me.txtSerie.Existe = False
        Me.txtSerie.ListaPesquisa = ""
        Me.txtSerie.Location = New System.Drawing.Point(152, 235)
        Me.txtSerie.Mascara = ""
        Me.txtSerie.MaxLength = 10
        Me.txtSerie.MinLength = 0
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Obrigatorio = False
        Me.txtSerie.PermiteNegativo = False
        Me.txtSerie.SimularEnter = True
        Me.txtSerie.Size = New System.Drawing.Size(96, 20)
        Me.txtSerie.Sql = "Select * from T Where Codigo = ?"
        Me.txtSerie.Tabela = Nothing
        Me.txtSerie.TabIndex = 16
        Me.txtSerie.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtSerie.txtNome = Nothing
        Me.txtSerie.ValorPadrao = ""
        Me.txtSerie.Value = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(115, 264)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "Valor:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtValor
        '
        Me.txtValor.Aver = "VALOR"
        Me.txtValor.BackColor = System.Drawing.Color.MistyRose
        Me.txtValor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValor.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtValor.Base = Nothing
        Me.txtValor.CampoTela = "1"
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.DBCampo = ""
        Me.txtValor.Existe = False
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ListaPesquisa = ""
        Me.txtValor.Location = New System.Drawing.Point(152, 261)
        Me.txtValor.Mascara = ""
        Me.txtValor.MaxLength = 10
        Me.txtValor.MinLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Obrigatorio = True
        Me.txtValor.PermiteNegativo = False
        Me.txtValor.SimularEnter = True
        Me.txtValor.Size = New System.Drawing.Size(96, 20)
        Me.txtValor.Sql = "Select * from T Where Codigo = ?"
        Me.txtValor.Tabela = Nothing
        Me.txtValor.TabIndex = 17
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtValor.txtNome = Nothing
        Me.txtValor.ValorPadrao = "0,00"
        Me.txtValor.Value = "0,00"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(91, 314)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 85
        Me.Label11.Text = "Data Vcto:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDataVcto
        '
        Me.txtDataVcto.Aver = "DATA VCTO"
        Me.txtDataVcto.BackColor = System.Drawing.Color.White
        Me.txtDataVcto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataVcto.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataVcto.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtDataVcto.Base = Nothing
        Me.txtDataVcto.CampoTela = "1"
        Me.txtDataVcto.CasasDecimais = CType(0, Byte)
        Me.txtDataVcto.DBCampo = ""
        Me.txtDataVcto.Existe = False
        Me.txtDataVcto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataVcto.ListaPesquisa = ""
        Me.txtDataVcto.Location = New System.Drawing.Point(152, 311)
        Me.txtDataVcto.Mascara = "__/__/____"
        Me.txtDataVcto.MaxLength = 10
        Me.txtDataVcto.MinLength = 0
        Me.txtDataVcto.Name = "txtDataVcto"
        Me.txtDataVcto.Obrigatorio = True
        Me.txtDataVcto.PermiteNegativo = False
        Me.txtDataVcto.SimularEnter = True
        Me.txtDataVcto.Size = New System.Drawing.Size(69, 20)
        Me.txtDataVcto.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataVcto.Tabela = Nothing
        Me.txtDataVcto.TabIndex = 19
        Me.txtDataVcto.Text = "__/__/____"
        Me.txtDataVcto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataVcto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtDataVcto.txtNome = Nothing
        Me.txtDataVcto.ValorPadrao = "0"
        Me.txtDataVcto.Value = "__/__/____"
        '
        'txtData
        '
        Me.txtData.Aver = "DATA EMISSÃO"
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtData.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtData.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtData.Base = Nothing
        Me.txtData.CampoTela = "1"
        Me.txtData.CasasDecimais = CType(0, Byte)
        Me.txtData.DBCampo = ""
        Me.txtData.Existe = False
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.ListaPesquisa = ""
        Me.txtData.Location = New System.Drawing.Point(152, 285)
        Me.txtData.Mascara = "__/__/____"
        Me.txtData.MaxLength = 10
        Me.txtData.MinLength = 0
        Me.txtData.Name = "txtData"
        Me.txtData.Obrigatorio = True
        Me.txtData.PermiteNegativo = False
        Me.txtData.SimularEnter = True
        Me.txtData.Size = New System.Drawing.Size(69, 20)
        Me.txtData.Sql = "Select * from T Where Codigo = ?"
        Me.txtData.Tabela = Nothing
        Me.txtData.TabIndex = 18
        Me.txtData.Text = "__/__/____"
        Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtData.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtData.txtNome = Nothing
        Me.txtData.ValorPadrao = "0"
        Me.txtData.Value = "__/__/____"
        '
        'lblDataInicial
        '
        Me.lblDataInicial.AutoSize = True
        Me.lblDataInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataInicial.Location = New System.Drawing.Point(74, 288)
        Me.lblDataInicial.Name = "lblDataInicial"
        Me.lblDataInicial.Size = New System.Drawing.Size(75, 13)
        Me.lblDataInicial.TabIndex = 84
        Me.lblDataInicial.Text = "Data Emissão:"
        Me.lblDataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(110, 340)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 87
        Me.Label12.Text = "CMC7:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtConsultaCMC7
        '
        Me.txtConsultaCMC7.Aver = ""
        Me.txtConsultaCMC7.BackColor = System.Drawing.SystemColors.Window
        Me.txtConsultaCMC7.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtConsultaCMC7.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtConsultaCMC7.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtConsultaCMC7.Base = Nothing
        Me.txtConsultaCMC7.CampoTela = "1"
        Me.txtConsultaCMC7.CasasDecimais = CType(0, Byte)
        Me.txtConsultaCMC7.DBCampo = ""
        Me.txtConsultaCMC7.Existe = False
        Me.txtConsultaCMC7.ListaPesquisa = ""
        Me.txtConsultaCMC7.Location = New System.Drawing.Point(152, 337)
        Me.txtConsultaCMC7.Mascara = ""
        Me.txtConsultaCMC7.MaxLength = 50
        Me.txtConsultaCMC7.MinLength = 0
        Me.txtConsultaCMC7.Name = "txtConsultaCMC7"
        Me.txtConsultaCMC7.Obrigatorio = False
        Me.txtConsultaCMC7.PermiteNegativo = False
        Me.txtConsultaCMC7.SimularEnter = True
        Me.txtConsultaCMC7.Size = New System.Drawing.Size(394, 20)
        Me.txtConsultaCMC7.Sql = "Select * from T Where Codigo = ?"
        Me.txtConsultaCMC7.Tabela = Nothing
        Me.txtConsultaCMC7.TabIndex = 20
        Me.txtConsultaCMC7.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Caracter
        Me.txtConsultaCMC7.txtNome = Nothing
        Me.txtConsultaCMC7.ValorPadrao = ""
        Me.txtConsultaCMC7.Value = ""
        '
        'lblBloqueado
        '
        Me.lblBloqueado.AutoSize = True
        Me.lblBloqueado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBloqueado.ForeColor = System.Drawing.Color.White
        Me.lblBloqueado.Location = New System.Drawing.Point(410, 112)
        Me.lblBloqueado.Name = "lblBloqueado"
        Me.lblBloqueado.Size = New System.Drawing.Size(136, 16)
        Me.lblBloqueado.TabIndex = 88
        Me.lblBloqueado.Text = "Cliente Bloqueado"
        Me.lblBloqueado.Visible = False
        '
        'txtBanco
        '
        Me.txtBanco.Aver = "BANCO"
        Me.txtBanco.BackColor = System.Drawing.Color.MistyRose
        Me.txtBanco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBanco.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtBanco.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtBanco.Base = Nothing
        Me.txtBanco.CampoTela = "1"
        Me.txtBanco.CasasDecimais = CType(0, Byte)
        Me.txtBanco.DBCampo = ""
        Me.txtBanco.Existe = True
        Me.txtBanco.ListaPesquisa = ""
        Me.txtBanco.Location = New System.Drawing.Point(152, 84)
        Me.txtBanco.Mascara = ""
        Me.txtBanco.MaxLength = 34
        Me.txtBanco.MinLength = 0
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Obrigatorio = True
        Me.txtBanco.PermiteNegativo = False
        Me.txtBanco.SimularEnter = True
        Me.txtBanco.Size = New System.Drawing.Size(49, 20)
        Me.txtBanco.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtBanco.Tabela = Nothing
        Me.txtBanco.TabIndex = 2
        Me.txtBanco.Text = "0"
        Me.txtBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBanco.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtBanco.txtNome = Nothing
        Me.txtBanco.ValorPadrao = "0"
        Me.txtBanco.Value = "0"
        '
        'frmCheques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 377)
        Me.Controls.Add(Me.txtBanco)
        Me.Controls.Add(Me.lblBloqueado)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtConsultaCMC7)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtDataVcto)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblDataInicial)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtLote)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtNomeBanco)
        Me.Controls.Add(Me.cmdListaBanco)
        Me.Controls.Add(Me.txtBancoDestino)
        Me.Controls.Add(Me.lblForcli)
        Me.Controls.Add(Me.txtNomeForcli)
        Me.Controls.Add(Me.txtForcli)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.txtNomeCliente)
        Me.Controls.Add(Me.cmdListaCliente)
        Me.Controls.Add(Me.txtCliente)
        Me.Controls.Add(Me.TipoDocumento1)
        Me.Controls.Add(Me.chkEmitenteIgual)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNomeConvenio)
        Me.Controls.Add(Me.cmdListaConvenio)
        Me.Controls.Add(Me.txtConvenio)
        Me.Controls.Add(Me.txtComp)
        Me.Controls.Add(Me.txtC3)
        Me.Controls.Add(Me.txtCheque)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.txtC1)
        Me.Controls.Add(Me.txtAgencia)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbTipoCheque)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheques"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Cheques"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmbTipoCheque As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtAgencia As TextBox.Net.TextBoxEx
    Friend WithEvents txtConta As TextBox.Net.TextBoxEx
    Friend WithEvents txtC1 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCheque As TextBox.Net.TextBoxEx
    Friend WithEvents txtC2 As TextBox.Net.TextBoxEx
    Friend WithEvents txtComp As TextBox.Net.TextBoxEx
    Friend WithEvents txtC3 As TextBox.Net.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents txtNomeConvenio As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaConvenio As Namtuk.MyCommandButtonNET
    Friend WithEvents txtConvenio As TextBox.Net.TextBoxEx
    Friend WithEvents chkEmitenteIgual As CheckBox
    Friend WithEvents TipoDocumento1 As ComboBox
    Friend WithEvents txtNomeCliente As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaCliente As Namtuk.MyCommandButtonNET
    Friend WithEvents txtCliente As TextBox.Net.TextBoxEx
    Friend WithEvents lblCliente As Label
    Friend WithEvents lblForcli As Label
    Friend WithEvents txtNomeForcli As TextBox.Net.TextBoxEx
    Friend WithEvents txtForcli As TextBox.Net.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNomeBanco As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaBanco As Namtuk.MyCommandButtonNET
    Friend WithEvents txtBancoDestino As TextBox.Net.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents txtLote As TextBox.Net.TextBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents txtSerie As TextBox.Net.TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents Label11 As Label
    Friend WithEvents txtDataVcto As TextBox.Net.TextBoxEx
    Friend WithEvents txtData As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataInicial As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtConsultaCMC7 As TextBox.Net.TextBoxEx
    Friend WithEvents lblBloqueado As Label
    Friend WithEvents txtBanco As TextBox.Net.TextBoxEx
End Class
