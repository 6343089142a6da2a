<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCobranca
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCobranca))
        Me.chkAguardandoConfirmacao = New System.Windows.Forms.CheckBox()
        Me.chkAguardandoPagamento = New System.Windows.Forms.CheckBox()
        Me.chkPagamentoEmAtraso = New System.Windows.Forms.CheckBox()
        Me.chkPagamentoConfirmado = New System.Windows.Forms.CheckBox()
        Me.chkNotaRecebida = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPeriodoFinal = New TextBox.Net.TextBoxEx()
        Me.txtPeriodoInicial = New TextBox.Net.TextBoxEx()
        Me.lblDataInicial = New System.Windows.Forms.Label()
        Me.cmdHelp = New Namtuk.MyCommandButtonNET()
        Me.cmdSegundaViaBoleto = New Namtuk.MyCommandButtonNET()
        Me.cmdVisualizar = New Namtuk.MyCommandButtonNET()
        Me.cmdAtualizar = New Namtuk.MyCommandButtonNET()
        Me.cmdConfirmarRecebimento = New Namtuk.MyCommandButtonNET()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.FrameHelp = New System.Windows.Forms.GroupBox()
        Me.picFecharFram = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameHelp.SuspendLayout()
        CType(Me.picFecharFram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAguardandoConfirmacao
        '
        Me.chkAguardandoConfirmacao.BackColor = System.Drawing.Color.White
        Me.chkAguardandoConfirmacao.Location = New System.Drawing.Point(176, 12)
        Me.chkAguardandoConfirmacao.Name = "chkAguardandoConfirmacao"
        Me.chkAguardandoConfirmacao.Size = New System.Drawing.Size(146, 18)
        Me.chkAguardandoConfirmacao.TabIndex = 0
        Me.chkAguardandoConfirmacao.TabStop = False
        Me.chkAguardandoConfirmacao.Text = "Aguardando Confirmação"
        Me.chkAguardandoConfirmacao.UseVisualStyleBackColor = False
        '
        'chkAguardandoPagamento
        '
        Me.chkAguardandoPagamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAguardandoPagamento.Location = New System.Drawing.Point(176, 32)
        Me.chkAguardandoPagamento.Name = "chkAguardandoPagamento"
        Me.chkAguardandoPagamento.Size = New System.Drawing.Size(146, 18)
        Me.chkAguardandoPagamento.TabIndex = 1
        Me.chkAguardandoPagamento.TabStop = False
        Me.chkAguardandoPagamento.Text = "Aguardando Pagamento"
        Me.chkAguardandoPagamento.UseVisualStyleBackColor = False
        '
        'chkPagamentoEmAtraso
        '
        Me.chkPagamentoEmAtraso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPagamentoEmAtraso.Location = New System.Drawing.Point(328, 12)
        Me.chkPagamentoEmAtraso.Name = "chkPagamentoEmAtraso"
        Me.chkPagamentoEmAtraso.Size = New System.Drawing.Size(146, 18)
        Me.chkPagamentoEmAtraso.TabIndex = 2
        Me.chkPagamentoEmAtraso.TabStop = False
        Me.chkPagamentoEmAtraso.Text = "Pagamento em Atraso"
        Me.chkPagamentoEmAtraso.UseVisualStyleBackColor = False
        '
        'chkPagamentoConfirmado
        '
        Me.chkPagamentoConfirmado.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPagamentoConfirmado.Location = New System.Drawing.Point(328, 32)
        Me.chkPagamentoConfirmado.Name = "chkPagamentoConfirmado"
        Me.chkPagamentoConfirmado.Size = New System.Drawing.Size(146, 18)
        Me.chkPagamentoConfirmado.TabIndex = 3
        Me.chkPagamentoConfirmado.TabStop = False
        Me.chkPagamentoConfirmado.Text = "Pagamento Confirmado"
        Me.chkPagamentoConfirmado.UseVisualStyleBackColor = False
        '
        'chkNotaRecebida
        '
        Me.chkNotaRecebida.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkNotaRecebida.Location = New System.Drawing.Point(480, 12)
        Me.chkNotaRecebida.Name = "chkNotaRecebida"
        Me.chkNotaRecebida.Size = New System.Drawing.Size(201, 18)
        Me.chkNotaRecebida.TabIndex = 4
        Me.chkNotaRecebida.TabStop = False
        Me.chkNotaRecebida.Text = "Comunicado/Nota/Recibo Recebido"
        Me.chkNotaRecebida.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(26, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Mês/Ano Final:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPeriodoFinal
        '
        Me.txtPeriodoFinal.Aver = "MÊS/ANO FINAL"
        Me.txtPeriodoFinal.BackColor = System.Drawing.Color.White
        Me.txtPeriodoFinal.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPeriodoFinal.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPeriodoFinal.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtPeriodoFinal.Base = Nothing
        Me.txtPeriodoFinal.CampoTela = "1"
        Me.txtPeriodoFinal.CasasDecimais = CType(0, Byte)
        Me.txtPeriodoFinal.DBCampo = ""
        Me.txtPeriodoFinal.Existe = False
        Me.txtPeriodoFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodoFinal.ListaPesquisa = ""
        Me.txtPeriodoFinal.Location = New System.Drawing.Point(106, 33)
        Me.txtPeriodoFinal.Mascara = "__/____"
        Me.txtPeriodoFinal.MaxLength = 7
        Me.txtPeriodoFinal.MinLength = 0
        Me.txtPeriodoFinal.Name = "txtPeriodoFinal"
        Me.txtPeriodoFinal.Obrigatorio = True
        Me.txtPeriodoFinal.PermiteNegativo = False
        Me.txtPeriodoFinal.SimularEnter = True
        Me.txtPeriodoFinal.Size = New System.Drawing.Size(54, 20)
        Me.txtPeriodoFinal.Sql = "Select * from T Where Codigo = ?"
        Me.txtPeriodoFinal.Tabela = Nothing
        Me.txtPeriodoFinal.TabIndex = 1
        Me.txtPeriodoFinal.Text = "__/____"
        Me.txtPeriodoFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPeriodoFinal.TipoCampo = CType(1, Byte)
        Me.txtPeriodoFinal.txtNome = Nothing
        Me.txtPeriodoFinal.ValorPadrao = "0"
        Me.txtPeriodoFinal.Value = "__/____"
        '
        'txtPeriodoInicial
        '
        Me.txtPeriodoInicial.Aver = "MÊS/ANO INICIAL"
        Me.txtPeriodoInicial.BackColor = System.Drawing.Color.White
        Me.txtPeriodoInicial.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPeriodoInicial.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPeriodoInicial.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtPeriodoInicial.Base = Nothing
        Me.txtPeriodoInicial.CampoTela = "1"
        Me.txtPeriodoInicial.CasasDecimais = CType(0, Byte)
        Me.txtPeriodoInicial.DBCampo = ""
        Me.txtPeriodoInicial.Existe = False
        Me.txtPeriodoInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodoInicial.ListaPesquisa = ""
        Me.txtPeriodoInicial.Location = New System.Drawing.Point(106, 7)
        Me.txtPeriodoInicial.Mascara = "__/____"
        Me.txtPeriodoInicial.MaxLength = 7
        Me.txtPeriodoInicial.MinLength = 0
        Me.txtPeriodoInicial.Name = "txtPeriodoInicial"
        Me.txtPeriodoInicial.Obrigatorio = True
        Me.txtPeriodoInicial.PermiteNegativo = False
        Me.txtPeriodoInicial.SimularEnter = True
        Me.txtPeriodoInicial.Size = New System.Drawing.Size(54, 20)
        Me.txtPeriodoInicial.Sql = "Select * from T Where Codigo = ?"
        Me.txtPeriodoInicial.Tabela = Nothing
        Me.txtPeriodoInicial.TabIndex = 0
        Me.txtPeriodoInicial.Text = "__/____"
        Me.txtPeriodoInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPeriodoInicial.TipoCampo = CType(1, Byte)
        Me.txtPeriodoInicial.txtNome = Nothing
        Me.txtPeriodoInicial.ValorPadrao = "0"
        Me.txtPeriodoInicial.Value = "__/____"
        '
        'lblDataInicial
        '
        Me.lblDataInicial.AutoSize = True
        Me.lblDataInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataInicial.Location = New System.Drawing.Point(21, 10)
        Me.lblDataInicial.Name = "lblDataInicial"
        Me.lblDataInicial.Size = New System.Drawing.Size(84, 13)
        Me.lblDataInicial.TabIndex = 84
        Me.lblDataInicial.Text = "Mês/Ano Inicial:"
        Me.lblDataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHelp
        '
        Me.cmdHelp.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Custom
        Me.cmdHelp.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Standard
        Me.cmdHelp.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Standard
        Me.cmdHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHelp.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHelp.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdHelp.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdHelp.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdHelp.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdHelp.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdHelp.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.Office2003
        Me.cmdHelp.Depth = CType(2, Short)
        Me.cmdHelp.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdHelp.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdHelp.DropDownPicture = Nothing
        Me.cmdHelp.DropDownWidth = CType(18, Short)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdHelp.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdHelp.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdHelp.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.Custom
        Me.cmdHelp.Image = Nothing
        Me.cmdHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelp.ImageDisabled = Nothing
        Me.cmdHelp.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdHelp.ImageDown = Nothing
        Me.cmdHelp.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdHelp.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdHelp.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdHelp.ImageFocus = Nothing
        Me.cmdHelp.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdHelp.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdHelp.ImageOver = Nothing
        Me.cmdHelp.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdHelp.Location = New System.Drawing.Point(333, 60)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.ShowFocus = False
        Me.cmdHelp.Size = New System.Drawing.Size(354, 47)
        Me.cmdHelp.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdHelp.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Windows
        Me.cmdHelp.TabIndex = 170
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "Clique aqui para saber porque essa tela é exibida"
        Me.cmdHelp.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdHelp.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdHelp.TextEffectSize = 2.0!
        Me.cmdHelp.TextFadeCycle = CType(-1, Short)
        Me.cmdHelp.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdHelp.TextFadeSpeed = CType(10, Short)
        Me.cmdHelp.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdHelp.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdHelp.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Balloon
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'cmdSegundaViaBoleto
        '
        Me.cmdSegundaViaBoleto.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Custom
        Me.cmdSegundaViaBoleto.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Standard
        Me.cmdSegundaViaBoleto.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Standard
        Me.cmdSegundaViaBoleto.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSegundaViaBoleto.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSegundaViaBoleto.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSegundaViaBoleto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSegundaViaBoleto.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSegundaViaBoleto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSegundaViaBoleto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSegundaViaBoleto.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.Office2003
        Me.cmdSegundaViaBoleto.Depth = CType(2, Short)
        Me.cmdSegundaViaBoleto.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdSegundaViaBoleto.DropDownPicture = Nothing
        Me.cmdSegundaViaBoleto.DropDownWidth = CType(18, Short)
        Me.cmdSegundaViaBoleto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSegundaViaBoleto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSegundaViaBoleto.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSegundaViaBoleto.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSegundaViaBoleto.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSegundaViaBoleto.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSegundaViaBoleto.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSegundaViaBoleto.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.Custom
        Me.cmdSegundaViaBoleto.Image = Nothing
        Me.cmdSegundaViaBoleto.ImageDisabled = Nothing
        Me.cmdSegundaViaBoleto.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdSegundaViaBoleto.ImageDown = Nothing
        Me.cmdSegundaViaBoleto.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdSegundaViaBoleto.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdSegundaViaBoleto.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.ImageFocus = Nothing
        Me.cmdSegundaViaBoleto.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdSegundaViaBoleto.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdSegundaViaBoleto.ImageOver = Nothing
        Me.cmdSegundaViaBoleto.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdSegundaViaBoleto.Location = New System.Drawing.Point(197, 60)
        Me.cmdSegundaViaBoleto.Name = "cmdSegundaViaBoleto"
        Me.cmdSegundaViaBoleto.ShowFocus = False
        Me.cmdSegundaViaBoleto.Size = New System.Drawing.Size(137, 47)
        Me.cmdSegundaViaBoleto.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Windows
        Me.cmdSegundaViaBoleto.TabIndex = 169
        Me.cmdSegundaViaBoleto.TabStop = False
        Me.cmdSegundaViaBoleto.Text = "Imprimir 2ª via do boleto com data de pagamento atualizada"
        Me.cmdSegundaViaBoleto.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdSegundaViaBoleto.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.TextEffectSize = 2.0!
        Me.cmdSegundaViaBoleto.TextFadeCycle = CType(-1, Short)
        Me.cmdSegundaViaBoleto.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdSegundaViaBoleto.TextFadeSpeed = CType(10, Short)
        Me.cmdSegundaViaBoleto.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSegundaViaBoleto.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdSegundaViaBoleto.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Balloon
        Me.cmdSegundaViaBoleto.UseVisualStyleBackColor = False
        '
        'cmdVisualizar
        '
        Me.cmdVisualizar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Custom
        Me.cmdVisualizar.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Standard
        Me.cmdVisualizar.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Standard
        Me.cmdVisualizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdVisualizar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdVisualizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdVisualizar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdVisualizar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.Office2003
        Me.cmdVisualizar.Depth = CType(2, Short)
        Me.cmdVisualizar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdVisualizar.DropDownPicture = Nothing
        Me.cmdVisualizar.DropDownWidth = CType(18, Short)
        Me.cmdVisualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVisualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdVisualizar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdVisualizar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdVisualizar.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.Custom
        Me.cmdVisualizar.Image = My.Resources.Resources.Visualizar_24
        Me.cmdVisualizar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVisualizar.ImageDisabled = Nothing
        Me.cmdVisualizar.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdVisualizar.ImageDown = Nothing
        Me.cmdVisualizar.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdVisualizar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdVisualizar.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.ImageFocus = Nothing
        Me.cmdVisualizar.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdVisualizar.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdVisualizar.ImageOver = Nothing
        Me.cmdVisualizar.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdVisualizar.Location = New System.Drawing.Point(65, 60)
        Me.cmdVisualizar.Name = "cmdVisualizar"
        Me.cmdVisualizar.ShowFocus = False
        Me.cmdVisualizar.Size = New System.Drawing.Size(66, 47)
        Me.cmdVisualizar.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Windows
        Me.cmdVisualizar.TabIndex = 168
        Me.cmdVisualizar.TabStop = False
        Me.cmdVisualizar.Text = "Visualizar"
        Me.cmdVisualizar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdVisualizar.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.TextEffectSize = 1.0!
        Me.cmdVisualizar.TextFadeCycle = CType(-1, Short)
        Me.cmdVisualizar.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdVisualizar.TextFadeSpeed = CType(10, Short)
        Me.cmdVisualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdVisualizar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdVisualizar.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdVisualizar.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Balloon
        Me.cmdVisualizar.UseVisualStyleBackColor = False
        '
        'cmdAtualizar
        '
        Me.cmdAtualizar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Custom
        Me.cmdAtualizar.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Standard
        Me.cmdAtualizar.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Standard
        Me.cmdAtualizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAtualizar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAtualizar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdAtualizar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAtualizar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdAtualizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAtualizar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdAtualizar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.Office2003
        Me.cmdAtualizar.Depth = CType(2, Short)
        Me.cmdAtualizar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdAtualizar.DropDownPicture = Nothing
        Me.cmdAtualizar.DropDownWidth = CType(18, Short)
        Me.cmdAtualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAtualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAtualizar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAtualizar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAtualizar.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.Custom
        Me.cmdAtualizar.Image = My.Resources.Resources.Transferir_24
        Me.cmdAtualizar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAtualizar.ImageDisabled = Nothing
        Me.cmdAtualizar.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdAtualizar.ImageDown = Nothing
        Me.cmdAtualizar.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdAtualizar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdAtualizar.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.ImageFocus = Nothing
        Me.cmdAtualizar.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdAtualizar.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdAtualizar.ImageOver = Nothing
        Me.cmdAtualizar.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdAtualizar.Location = New System.Drawing.Point(131, 60)
        Me.cmdAtualizar.Name = "cmdAtualizar"
        Me.cmdAtualizar.ShowFocus = False
        Me.cmdAtualizar.Size = New System.Drawing.Size(66, 47)
        Me.cmdAtualizar.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Windows
        Me.cmdAtualizar.TabIndex = 2
        Me.cmdAtualizar.TabStop = False
        Me.cmdAtualizar.Text = "Atualizar"
        Me.cmdAtualizar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdAtualizar.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.TextEffectSize = 1.0!
        Me.cmdAtualizar.TextFadeCycle = CType(-1, Short)
        Me.cmdAtualizar.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdAtualizar.TextFadeSpeed = CType(10, Short)
        Me.cmdAtualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAtualizar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAtualizar.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdAtualizar.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Balloon
        Me.cmdAtualizar.UseVisualStyleBackColor = False
        '
        'cmdConfirmarRecebimento
        '
        Me.cmdConfirmarRecebimento.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Custom
        Me.cmdConfirmarRecebimento.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Standard
        Me.cmdConfirmarRecebimento.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Standard
        Me.cmdConfirmarRecebimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConfirmarRecebimento.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConfirmarRecebimento.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdConfirmarRecebimento.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConfirmarRecebimento.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdConfirmarRecebimento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConfirmarRecebimento.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdConfirmarRecebimento.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdConfirmarRecebimento.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.Office2003
        Me.cmdConfirmarRecebimento.Depth = CType(2, Short)
        Me.cmdConfirmarRecebimento.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdConfirmarRecebimento.DepthMode = Namtuk.MyCommandButtonNET.ecDepthMode.Standard
        Me.cmdConfirmarRecebimento.DropDownPicture = Nothing
        Me.cmdConfirmarRecebimento.DropDownWidth = CType(18, Short)
        Me.cmdConfirmarRecebimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmarRecebimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConfirmarRecebimento.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdConfirmarRecebimento.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdConfirmarRecebimento.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdConfirmarRecebimento.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdConfirmarRecebimento.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConfirmarRecebimento.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.Custom
        Me.cmdConfirmarRecebimento.Image = My.Resources.Resources.OK_24
        Me.cmdConfirmarRecebimento.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdConfirmarRecebimento.ImageDisabled = Nothing
        Me.cmdConfirmarRecebimento.ImageDisabledFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdConfirmarRecebimento.ImageDown = Nothing
        Me.cmdConfirmarRecebimento.ImageDownFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdConfirmarRecebimento.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdConfirmarRecebimento.ImageEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdConfirmarRecebimento.ImageFocus = Nothing
        Me.cmdConfirmarRecebimento.ImageFocusFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdConfirmarRecebimento.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmarRecebimento.ImageOver = Nothing
        Me.cmdConfirmarRecebimento.ImageOverFilter = Namtuk.MyCommandButtonNET.ecImageFilter.None
        Me.cmdConfirmarRecebimento.Location = New System.Drawing.Point(0, 60)
        Me.cmdConfirmarRecebimento.Name = "cmdConfirmarRecebimento"
        Me.cmdConfirmarRecebimento.ShowFocus = False
        Me.cmdConfirmarRecebimento.Size = New System.Drawing.Size(66, 47)
        Me.cmdConfirmarRecebimento.SoundEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdConfirmarRecebimento.SoundSystem = Namtuk.MyCommandButtonNET.ecSoundSystem.Windows
        Me.cmdConfirmarRecebimento.TabIndex = 165
        Me.cmdConfirmarRecebimento.TabStop = False
        Me.cmdConfirmarRecebimento.Text = "Confirmar"
        Me.cmdConfirmarRecebimento.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdConfirmarRecebimento.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdConfirmarRecebimento.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdConfirmarRecebimento.TextEffectSize = 1.0!
        Me.cmdConfirmarRecebimento.TextFadeCycle = CType(-1, Short)
        Me.cmdConfirmarRecebimento.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdConfirmarRecebimento.TextFadeSpeed = CType(10, Short)
        Me.cmdConfirmarRecebimento.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdConfirmarRecebimento.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmarRecebimento.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.cmdConfirmarRecebimento.ToolTipStyle = Namtuk.MyCommandButtonNET.emTooltipStyle.Balloon
        Me.cmdConfirmarRecebimento.UseVisualStyleBackColor = False
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grd.BackgroundColor = System.Drawing.Color.White
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.None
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
        Me.grd.Location = New System.Drawing.Point(0, 107)
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Size = New System.Drawing.Size(687, 249)
        Me.grd.TabIndex = 171
        Me.grd.TabStop = False
        '
        'FrameHelp
        '
        Me.FrameHelp.Controls.Add(Me.picFecharFram)
        Me.FrameHelp.Controls.Add(Me.Label6)
        Me.FrameHelp.Controls.Add(Me.Label5)
        Me.FrameHelp.Controls.Add(Me.Label3)
        Me.FrameHelp.Controls.Add(Me.Label2)
        Me.FrameHelp.Controls.Add(Me.Label1)
        Me.FrameHelp.Location = New System.Drawing.Point(314, 107)
        Me.FrameHelp.Name = "FrameHelp"
        Me.FrameHelp.Size = New System.Drawing.Size(372, 155)
        Me.FrameHelp.TabIndex = 172
        Me.FrameHelp.TabStop = False
        Me.FrameHelp.Visible = False
        '
        'picFecharFram
        '
        Me.picFecharFram.Image = My.Resources.Resources.Excluir_16
        Me.picFecharFram.Location = New System.Drawing.Point(357, -1)
        Me.picFecharFram.Name = "picFecharFram"
        Me.picFecharFram.Size = New System.Drawing.Size(17, 17)
        Me.picFecharFram.TabIndex = 5
        Me.picFecharFram.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "2º -"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "1º -"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(359, 42)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "2º -  Quando houver faturas com o pagamento em atraso. Nesse caso deve-se realiza" &
    "r o pagamento da fatura. Obs: Após o pagamento da fatura essa mensagem pode ficar" &
    " aparecendo até  72h após o pagamento."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(359, 66)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(359, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "É através dessa tela que a Dranolix envia documentos e comunicados para seus cli" &
    "entes. Ela é exibida automaticamente nos seguintes casos:"
        '
        'frmCobranca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 356)
        Me.Controls.Add(Me.FrameHelp)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmdSegundaViaBoleto)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdVisualizar)
        Me.Controls.Add(Me.cmdAtualizar)
        Me.Controls.Add(Me.cmdConfirmarRecebimento)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPeriodoFinal)
        Me.Controls.Add(Me.txtPeriodoInicial)
        Me.Controls.Add(Me.lblDataInicial)
        Me.Controls.Add(Me.chkNotaRecebida)
        Me.Controls.Add(Me.chkPagamentoConfirmado)
        Me.Controls.Add(Me.chkPagamentoEmAtraso)
        Me.Controls.Add(Me.chkAguardandoPagamento)
        Me.Controls.Add(Me.chkAguardandoConfirmacao)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCobranca"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documento(s) enviado(s) pela Dranolix"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameHelp.ResumeLayout(False)
        Me.FrameHelp.PerformLayout()
        CType(Me.picFecharFram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkAguardandoConfirmacao As CheckBox
    Friend WithEvents chkAguardandoPagamento As CheckBox
    Friend WithEvents chkPagamentoEmAtraso As CheckBox
    Friend WithEvents chkPagamentoConfirmado As CheckBox
    Friend WithEvents chkNotaRecebida As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtPeriodoFinal As TextBox.Net.TextBoxEx
    Friend WithEvents txtPeriodoInicial As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataInicial As Label
    Friend WithEvents cmdHelp As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSegundaViaBoleto As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdVisualizar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAtualizar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConfirmarRecebimento As Namtuk.MyCommandButtonNET
    Friend WithEvents grd As DataGridView
    Friend WithEvents FrameHelp As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents picFecharFram As PictureBox
End Class
