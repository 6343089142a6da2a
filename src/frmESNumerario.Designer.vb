<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmESNumerario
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
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.txtDescricao = New TextBox.Net.TextBoxEx()
        Me.cmdContadorCedulas = New Namtuk.MyCommandButtonNET()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTipoSangriaSuprimento = New System.Windows.Forms.ComboBox()
        Me.txtData = New TextBox.Net.TextBoxEx()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtHora = New TextBox.Net.TextBoxEx()
        Me.SuspendLayout()
        '
        'txtValor
        '
        Me.txtValor.Aver = "VALOR"
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValor.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtValor.Base = Nothing
        Me.txtValor.CampoTela = "1"
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.DBCampo = ""
        Me.txtValor.Existe = False
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtValor.ListaPesquisa = ""
        Me.txtValor.Location = New System.Drawing.Point(123, 52)
        Me.txtValor.Mascara = ""
        Me.txtValor.MinLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Obrigatorio = True
        Me.txtValor.PermiteNegativo = False
        Me.txtValor.Service = Nothing
        Me.txtValor.SimularEnter = True
        Me.txtValor.Size = New System.Drawing.Size(125, 35)
        Me.txtValor.Sql = "Select * from T Where Codigo = ?"
        Me.txtValor.SQLite = False
        Me.txtValor.Tabela = Nothing
        Me.txtValor.TabIndex = 2
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.NumericoComVirgula
        Me.txtValor.txtNome = Nothing
        Me.txtValor.ValorPadrao = "0,00"
        Me.txtValor.Value = "0,00"
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.Color.White
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblValor.Location = New System.Drawing.Point(75, 57)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(45, 25)
        Me.lblValor.TabIndex = 22
        Me.lblValor.Text = "R$:"
        Me.lblValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.BackColor = System.Drawing.Color.White
        Me.lblDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblDescricao.Location = New System.Drawing.Point(6, 97)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(114, 25)
        Me.lblDescricao.TabIndex = 24
        Me.lblDescricao.Text = "Descrição:"
        Me.lblDescricao.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDescricao
        '
        Me.txtDescricao.Aver = "DESCRIÇÃO"
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDescricao.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDescricao.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtDescricao.Base = Nothing
        Me.txtDescricao.CampoTela = "1"
        Me.txtDescricao.CasasDecimais = CType(2, Byte)
        Me.txtDescricao.DBCampo = ""
        Me.txtDescricao.Existe = False
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtDescricao.ListaPesquisa = ""
        Me.txtDescricao.Location = New System.Drawing.Point(123, 92)
        Me.txtDescricao.Mascara = ""
        Me.txtDescricao.MaxLength = 9
        Me.txtDescricao.MinLength = 0
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Obrigatorio = True
        Me.txtDescricao.PermiteNegativo = False
        Me.txtDescricao.Service = Nothing
        Me.txtDescricao.SimularEnter = True
        Me.txtDescricao.Size = New System.Drawing.Size(298, 35)
        Me.txtDescricao.Sql = "Select * from T Where Codigo = ?"
        Me.txtDescricao.SQLite = False
        Me.txtDescricao.Tabela = Nothing
        Me.txtDescricao.TabIndex = 3
        Me.txtDescricao.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Varchar
        Me.txtDescricao.txtNome = Nothing
        Me.txtDescricao.ValorPadrao = "0,00"
        Me.txtDescricao.Value = ""
        '
        'cmdContadorCedulas
        '
        Me.cmdContadorCedulas.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdContadorCedulas.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdContadorCedulas.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdContadorCedulas.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdContadorCedulas.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdContadorCedulas.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdContadorCedulas.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdContadorCedulas.Depth = CType(2, Short)
        Me.cmdContadorCedulas.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdContadorCedulas.DropDownPicture = Nothing
        Me.cmdContadorCedulas.DropDownWidth = CType(18, Short)
        Me.cmdContadorCedulas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContadorCedulas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdContadorCedulas.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdContadorCedulas.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdContadorCedulas.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdContadorCedulas.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdContadorCedulas.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdContadorCedulas.Image = Global.CaldaRio.My.Resources.Resources.Calculadora_32
        Me.cmdContadorCedulas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdContadorCedulas.ImageDisabled = Nothing
        Me.cmdContadorCedulas.ImageDown = Nothing
        Me.cmdContadorCedulas.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdContadorCedulas.ImageFocus = Nothing
        Me.cmdContadorCedulas.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdContadorCedulas.ImageOver = Nothing
        Me.cmdContadorCedulas.Location = New System.Drawing.Point(254, 52)
        Me.cmdContadorCedulas.Name = "cmdContadorCedulas"
        Me.cmdContadorCedulas.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdContadorCedulas.Size = New System.Drawing.Size(35, 35)
        Me.cmdContadorCedulas.TabIndex = 28
        Me.cmdContadorCedulas.TabStop = False
        Me.cmdContadorCedulas.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdContadorCedulas.TextEffectSize = 1.0!
        Me.cmdContadorCedulas.TextFadeCycle = CType(-1, Short)
        Me.cmdContadorCedulas.TextFadeSpeed = CType(10, Short)
        Me.cmdContadorCedulas.TextOffset = New System.Drawing.Point(7, 0)
        Me.cmdContadorCedulas.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(481, 44)
        Me.lblTitulo.TabIndex = 35
        Me.lblTitulo.Text = "Titulo"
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
        Me.lblMensagem.Location = New System.Drawing.Point(1, 44)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(477, 86)
        Me.lblMensagem.TabIndex = 42
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindowsXP
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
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
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(57, 133)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(180, 43)
        Me.cmdSalvar.TabIndex = 5
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindowsXP
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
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
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(241, 133)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 52
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(477, 47)
        Me.Label3.TabIndex = 53
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label1.Location = New System.Drawing.Point(60, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 25)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Tipo:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'cmbTipoSangriaSuprimento
        '
        Me.cmbTipoSangriaSuprimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoSangriaSuprimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoSangriaSuprimento.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmbTipoSangriaSuprimento.FormattingEnabled = True
        Me.cmbTipoSangriaSuprimento.Location = New System.Drawing.Point(123, 132)
        Me.cmbTipoSangriaSuprimento.Name = "cmbTipoSangriaSuprimento"
        Me.cmbTipoSangriaSuprimento.Size = New System.Drawing.Size(298, 37)
        Me.cmbTipoSangriaSuprimento.TabIndex = 4
        Me.cmbTipoSangriaSuprimento.Visible = False
        '
        'txtData
        '
        Me.txtData.Aver = "VALOR"
        Me.txtData.BackColor = System.Drawing.SystemColors.Window
        Me.txtData.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtData.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtData.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtData.Base = Nothing
        Me.txtData.CampoTela = "1"
        Me.txtData.CasasDecimais = CType(2, Byte)
        Me.txtData.DBCampo = ""
        Me.txtData.Existe = False
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtData.ListaPesquisa = ""
        Me.txtData.Location = New System.Drawing.Point(123, 52)
        Me.txtData.Mascara = "__/__/____"
        Me.txtData.MaxLength = 10
        Me.txtData.MinLength = 0
        Me.txtData.Name = "txtData"
        Me.txtData.Obrigatorio = True
        Me.txtData.PermiteNegativo = False
        Me.txtData.Service = Nothing
        Me.txtData.SimularEnter = True
        Me.txtData.Size = New System.Drawing.Size(125, 35)
        Me.txtData.Sql = "Select * from T Where Codigo = ?"
        Me.txtData.SQLite = False
        Me.txtData.Tabela = Nothing
        Me.txtData.TabIndex = 0
        Me.txtData.Text = "__/__/____"
        Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtData.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Varchar
        Me.txtData.txtNome = Nothing
        Me.txtData.ValorPadrao = "0,00"
        Me.txtData.Value = "__/__/____"
        Me.txtData.Visible = False
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.BackColor = System.Drawing.Color.White
        Me.lblData.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblData.Location = New System.Drawing.Point(57, 57)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(63, 25)
        Me.lblData.TabIndex = 58
        Me.lblData.Text = "Data:"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblData.Visible = False
        '
        'txtHora
        '
        Me.txtHora.Aver = ""
        Me.txtHora.BackColor = System.Drawing.SystemColors.Window
        Me.txtHora.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtHora.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtHora.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtHora.Base = Nothing
        Me.txtHora.CampoTela = "1"
        Me.txtHora.CasasDecimais = CType(2, Byte)
        Me.txtHora.DBCampo = ""
        Me.txtHora.Existe = False
        Me.txtHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHora.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtHora.ListaPesquisa = ""
        Me.txtHora.Location = New System.Drawing.Point(254, 52)
        Me.txtHora.Mascara = "__:__"
        Me.txtHora.MaxLength = 5
        Me.txtHora.MinLength = 0
        Me.txtHora.Name = "txtHora"
        Me.txtHora.Obrigatorio = True
        Me.txtHora.PermiteNegativo = False
        Me.txtHora.Service = Nothing
        Me.txtHora.SimularEnter = True
        Me.txtHora.Size = New System.Drawing.Size(65, 35)
        Me.txtHora.Sql = "Select * from T Where Codigo = ?"
        Me.txtHora.SQLite = False
        Me.txtHora.Tabela = Nothing
        Me.txtHora.TabIndex = 1
        Me.txtHora.Text = "__:__"
        Me.txtHora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHora.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Varchar
        Me.txtHora.txtNome = Nothing
        Me.txtHora.ValorPadrao = "0,00"
        Me.txtHora.Value = "__:__"
        Me.txtHora.Visible = False
        '
        'frmESNumerario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(479, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtHora)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbTipoSangriaSuprimento)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.cmdContadorCedulas)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.lblDescricao)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmESNumerario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As TextBox.Net.TextBoxEx
    Friend WithEvents cmdContadorCedulas As Namtuk.MyCommandButtonNET
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoSangriaSuprimento As System.Windows.Forms.ComboBox
    Friend WithEvents txtData As TextBox.Net.TextBoxEx
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtHora As TextBox.Net.TextBoxEx

End Class
