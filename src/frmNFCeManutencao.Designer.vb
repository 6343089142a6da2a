Partial Class frmNFCeManutencao
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNFCeManutencao))
        Me.cmdNenhum = New Namtuk.MyCommandButtonNET()
        Me.cmdTodos = New Namtuk.MyCommandButtonNET()
        Me.MyCommandButtonNET1 = New Namtuk.MyCommandButtonNET()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.cmdImprimir = New Namtuk.MyCommandButtonNET()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSincrono = New System.Windows.Forms.CheckBox()
        Me.chkOk = New System.Windows.Forms.CheckBox()
        Me.chkDenegado = New System.Windows.Forms.CheckBox()
        Me.chkErro = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkInutilizado = New System.Windows.Forms.CheckBox()
        Me.chkCancelado = New System.Windows.Forms.CheckBox()
        Me.chkAutorizadoFisco = New System.Windows.Forms.CheckBox()
        Me.chkErroCancelamento = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMensagem = New System.Windows.Forms.TextBox()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.cmdTransmitir = New Namtuk.MyCommandButtonNET()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNota = New TextBox.Net.TextBoxEx()
        Me.cmdPesquisar = New Namtuk.MyCommandButtonNET()
        Me.chkAtualizarAuto = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDataF = New TextBox.Net.TextBoxEx()
        Me.txtDataI = New TextBox.Net.TextBoxEx()
        Me.lblDataInicial = New System.Windows.Forms.Label()
        Me.cmdValidadeCertificado = New Namtuk.MyCommandButtonNET()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdVisualizar = New Namtuk.MyCommandButtonNET()
        Me.cmdXML = New Namtuk.MyCommandButtonNET()
        Me.mnIr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mniContingencia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniInutilizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniNotasProblema = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniItens = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnRessincronizar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnGerarDanfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnConsultaGTIN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprovantePresenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerarCupomTEFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdIr = New Namtuk.MyCommandButtonNET()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmdCorrigirNFCe = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdListaCliente = New Namtuk.MyCommandButtonNET()
        Me.txtCliente = New TextBox.Net.TextBoxEx()
        Me.txtNomeCliente = New TextBox.Net.TextBoxEx()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        Me.cmdSetarDataAtualSelecionadosComProblema = New Namtuk.MyCommandButtonNET()
        Me.cmdBuscarCupomRetaguarda = New Namtuk.MyCommandButtonNET()
        Me.cmdImprimirCupom = New System.Windows.Forms.Button()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        Me.cmdGerarCupomTEFTransacao = New System.Windows.Forms.Button()
        Me.cmdTeste = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSegundosEsperaEntreComprovantes = New TextBox.Net.TextBoxEx()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.mnIr.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdNenhum
        '
        Me.cmdNenhum.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdNenhum.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdNenhum.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNenhum.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdNenhum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdNenhum.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdNenhum.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdNenhum.Depth = CType(2, Short)
        Me.cmdNenhum.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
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
        Me.cmdNenhum.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdNenhum.ImageFocus = Nothing
        Me.cmdNenhum.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdNenhum.ImageOver = Nothing
        Me.cmdNenhum.Location = New System.Drawing.Point(50, 164)
        Me.cmdNenhum.Name = "cmdNenhum"
        Me.cmdNenhum.ShowFocus = False
        Me.cmdNenhum.Size = New System.Drawing.Size(57, 44)
        Me.cmdNenhum.TabIndex = 104
        Me.cmdNenhum.TabStop = False
        Me.cmdNenhum.Text = "Nenhum"
        Me.cmdNenhum.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNenhum.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdNenhum.TextEffectSize = 1.0!
        Me.cmdNenhum.TextFadeCycle = CType(-1, Short)
        Me.cmdNenhum.TextFadeSpeed = CType(10, Short)
        Me.cmdNenhum.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNenhum.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdNenhum.UseVisualStyleBackColor = False
        '
        'cmdTodos
        '
        Me.cmdTodos.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdTodos.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdTodos.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTodos.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdTodos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTodos.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdTodos.Depth = CType(2, Short)
        Me.cmdTodos.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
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
        Me.cmdTodos.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdTodos.ImageFocus = Nothing
        Me.cmdTodos.ImageOffset = New System.Drawing.Point(0, 1)
        Me.cmdTodos.ImageOver = Nothing
        Me.cmdTodos.Location = New System.Drawing.Point(0, 164)
        Me.cmdTodos.Name = "cmdTodos"
        Me.cmdTodos.ShowFocus = False
        Me.cmdTodos.Size = New System.Drawing.Size(51, 44)
        Me.cmdTodos.TabIndex = 103
        Me.cmdTodos.TabStop = False
        Me.cmdTodos.Text = "Todos"
        Me.cmdTodos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTodos.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdTodos.TextEffectSize = 1.0!
        Me.cmdTodos.TextFadeCycle = CType(-1, Short)
        Me.cmdTodos.TextFadeSpeed = CType(10, Short)
        Me.cmdTodos.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTodos.TextOffset = New System.Drawing.Point(0, 2)
        Me.cmdTodos.UseVisualStyleBackColor = False
        '
        'MyCommandButtonNET1
        '
        Me.MyCommandButtonNET1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyCommandButtonNET1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.MyCommandButtonNET1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.MyCommandButtonNET1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MyCommandButtonNET1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.MyCommandButtonNET1.Depth = CType(2, Short)
        Me.MyCommandButtonNET1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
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
        Me.MyCommandButtonNET1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.MyCommandButtonNET1.ImageFocus = Nothing
        Me.MyCommandButtonNET1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.ImageOver = Nothing
        Me.MyCommandButtonNET1.Location = New System.Drawing.Point(659, 164)
        Me.MyCommandButtonNET1.Name = "MyCommandButtonNET1"
        Me.MyCommandButtonNET1.ShowFocus = False
        Me.MyCommandButtonNET1.Size = New System.Drawing.Size(309, 44)
        Me.MyCommandButtonNET1.TabIndex = 105
        Me.MyCommandButtonNET1.TabStop = False
        Me.MyCommandButtonNET1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.MyCommandButtonNET1.TextEffectSize = 1.0!
        Me.MyCommandButtonNET1.TextFadeCycle = CType(-1, Short)
        Me.MyCommandButtonNET1.TextFadeSpeed = CType(10, Short)
        Me.MyCommandButtonNET1.TextOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.UseVisualStyleBackColor = False
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grd.BackgroundColor = System.Drawing.Color.White
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle5
        Me.grd.Location = New System.Drawing.Point(0, 207)
        Me.grd.Name = "grd"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(968, 264)
        Me.grd.TabIndex = 106
        Me.grd.TabStop = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdImprimir.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimir.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimir.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdImprimir.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdImprimir.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdImprimir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdImprimir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdImprimir.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdImprimir.Depth = CType(2, Short)
        Me.cmdImprimir.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdImprimir.DropDownPicture = Nothing
        Me.cmdImprimir.DropDownWidth = CType(18, Short)
        Me.cmdImprimir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdImprimir.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdImprimir.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdImprimir.ImageDisabled = Nothing
        Me.cmdImprimir.ImageDown = Nothing
        Me.cmdImprimir.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdImprimir.ImageFocus = Nothing
        Me.cmdImprimir.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdImprimir.ImageOver = Nothing
        Me.cmdImprimir.Location = New System.Drawing.Point(107, 164)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.ShowFocus = False
        Me.cmdImprimir.Size = New System.Drawing.Size(66, 44)
        Me.cmdImprimir.TabIndex = 107
        Me.cmdImprimir.TabStop = False
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdImprimir.TextEffectSize = 1.0!
        Me.cmdImprimir.TextFadeCycle = CType(-1, Short)
        Me.cmdImprimir.TextFadeSpeed = CType(10, Short)
        Me.cmdImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdImprimir.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSincrono)
        Me.GroupBox1.Controls.Add(Me.chkOk)
        Me.GroupBox1.Controls.Add(Me.chkDenegado)
        Me.GroupBox1.Controls.Add(Me.chkErro)
        Me.GroupBox1.Location = New System.Drawing.Point(316, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(143, 86)
        Me.GroupBox1.TabIndex = 111
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Status"
        '
        'chkSincrono
        '
        Me.chkSincrono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkSincrono.Location = New System.Drawing.Point(5, 14)
        Me.chkSincrono.Name = "chkSincrono"
        Me.chkSincrono.Size = New System.Drawing.Size(134, 17)
        Me.chkSincrono.TabIndex = 122
        Me.chkSincrono.Text = "Aguardando Transmitir"
        Me.chkSincrono.UseVisualStyleBackColor = False
        '
        'chkOk
        '
        Me.chkOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkOk.Location = New System.Drawing.Point(5, 46)
        Me.chkOk.Name = "chkOk"
        Me.chkOk.Size = New System.Drawing.Size(134, 17)
        Me.chkOk.TabIndex = 4
        Me.chkOk.Text = "Autorizado o Uso"
        Me.chkOk.UseVisualStyleBackColor = False
        '
        'chkDenegado
        '
        Me.chkDenegado.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkDenegado.Location = New System.Drawing.Point(5, 63)
        Me.chkDenegado.Name = "chkDenegado"
        Me.chkDenegado.Size = New System.Drawing.Size(134, 17)
        Me.chkDenegado.TabIndex = 3
        Me.chkDenegado.Text = "Denegado"
        Me.chkDenegado.UseVisualStyleBackColor = False
        '
        'chkErro
        '
        Me.chkErro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkErro.Location = New System.Drawing.Point(5, 30)
        Me.chkErro.Name = "chkErro"
        Me.chkErro.Size = New System.Drawing.Size(134, 17)
        Me.chkErro.TabIndex = 2
        Me.chkErro.Text = "Erro"
        Me.chkErro.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkInutilizado)
        Me.GroupBox2.Controls.Add(Me.chkCancelado)
        Me.GroupBox2.Controls.Add(Me.chkAutorizadoFisco)
        Me.GroupBox2.Controls.Add(Me.chkErroCancelamento)
        Me.GroupBox2.Location = New System.Drawing.Point(464, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(133, 86)
        Me.GroupBox2.TabIndex = 112
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Status Cancelamento"
        '
        'chkInutilizado
        '
        Me.chkInutilizado.AutoSize = True
        Me.chkInutilizado.BackColor = System.Drawing.Color.Blue
        Me.chkInutilizado.ForeColor = System.Drawing.Color.White
        Me.chkInutilizado.Location = New System.Drawing.Point(5, 63)
        Me.chkInutilizado.Name = "chkInutilizado"
        Me.chkInutilizado.Size = New System.Drawing.Size(73, 17)
        Me.chkInutilizado.TabIndex = 7
        Me.chkInutilizado.Text = "Inutilizada"
        Me.chkInutilizado.UseVisualStyleBackColor = False
        '
        'chkCancelado
        '
        Me.chkCancelado.AutoSize = True
        Me.chkCancelado.BackColor = System.Drawing.SystemColors.Control
        Me.chkCancelado.ForeColor = System.Drawing.Color.Red
        Me.chkCancelado.Location = New System.Drawing.Point(5, 46)
        Me.chkCancelado.Name = "chkCancelado"
        Me.chkCancelado.Size = New System.Drawing.Size(77, 17)
        Me.chkCancelado.TabIndex = 5
        Me.chkCancelado.Text = "Cancelado"
        Me.chkCancelado.UseVisualStyleBackColor = False
        '
        'chkAutorizadoFisco
        '
        Me.chkAutorizadoFisco.AutoSize = True
        Me.chkAutorizadoFisco.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutorizadoFisco.ForeColor = System.Drawing.Color.Fuchsia
        Me.chkAutorizadoFisco.Location = New System.Drawing.Point(5, 30)
        Me.chkAutorizadoFisco.Name = "chkAutorizadoFisco"
        Me.chkAutorizadoFisco.Size = New System.Drawing.Size(127, 17)
        Me.chkAutorizadoFisco.TabIndex = 4
        Me.chkAutorizadoFisco.Text = "Autorizado pelo Fisco"
        Me.chkAutorizadoFisco.UseVisualStyleBackColor = False
        '
        'chkErroCancelamento
        '
        Me.chkErroCancelamento.AutoSize = True
        Me.chkErroCancelamento.BackColor = System.Drawing.SystemColors.Control
        Me.chkErroCancelamento.Location = New System.Drawing.Point(5, 14)
        Me.chkErroCancelamento.Name = "chkErroCancelamento"
        Me.chkErroCancelamento.Size = New System.Drawing.Size(45, 17)
        Me.chkErroCancelamento.TabIndex = 2
        Me.chkErroCancelamento.Text = "Erro"
        Me.chkErroCancelamento.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 478)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Outros Dados:"
        '
        'txtMensagem
        '
        Me.txtMensagem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMensagem.Location = New System.Drawing.Point(0, 490)
        Me.txtMensagem.Multiline = True
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMensagem.Size = New System.Drawing.Size(911, 63)
        Me.txtMensagem.TabIndex = 114
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdCancelar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdCancelar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = My.Resources.Resources.Cancelar_24
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(305, 164)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.ShowFocus = False
        Me.cmdCancelar.Size = New System.Drawing.Size(66, 44)
        Me.cmdCancelar.TabIndex = 115
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdTransmitir
        '
        Me.cmdTransmitir.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdTransmitir.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTransmitir.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTransmitir.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdTransmitir.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTransmitir.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdTransmitir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTransmitir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdTransmitir.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdTransmitir.Depth = CType(2, Short)
        Me.cmdTransmitir.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdTransmitir.DropDownPicture = Nothing
        Me.cmdTransmitir.DropDownWidth = CType(18, Short)
        Me.cmdTransmitir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransmitir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTransmitir.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdTransmitir.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdTransmitir.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdTransmitir.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdTransmitir.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdTransmitir.Image = My.Resources.Resources.Transferir_24
        Me.cmdTransmitir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdTransmitir.ImageDisabled = Nothing
        Me.cmdTransmitir.ImageDown = Nothing
        Me.cmdTransmitir.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdTransmitir.ImageFocus = Nothing
        Me.cmdTransmitir.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdTransmitir.ImageOver = Nothing
        Me.cmdTransmitir.Location = New System.Drawing.Point(239, 164)
        Me.cmdTransmitir.Name = "cmdTransmitir"
        Me.cmdTransmitir.ShowFocus = False
        Me.cmdTransmitir.Size = New System.Drawing.Size(66, 44)
        Me.cmdTransmitir.TabIndex = 116
        Me.cmdTransmitir.TabStop = False
        Me.cmdTransmitir.Text = "Transmitir"
        Me.cmdTransmitir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTransmitir.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdTransmitir.TextEffectSize = 1.0!
        Me.cmdTransmitir.TextFadeCycle = CType(-1, Short)
        Me.cmdTransmitir.TextFadeSpeed = CType(10, Short)
        Me.cmdTransmitir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdTransmitir.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdTransmitir.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(148, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 122
        Me.Label2.Text = "Nota:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNota
        '
        Me.txtNota.Aver = "NOTA"
        Me.txtNota.BackColor = System.Drawing.Color.White
        Me.txtNota.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNota.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNota.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtNota.Base = Nothing
        Me.txtNota.CampoTela = "1"
        Me.txtNota.CasasDecimais = CType(0, Byte)
        Me.txtNota.DBCampo = ""
        Me.txtNota.Existe = False
        Me.txtNota.ListaPesquisa = ""
        Me.txtNota.Location = New System.Drawing.Point(181, 109)
        Me.txtNota.Mascara = ""
        Me.txtNota.MinLength = 0
        Me.txtNota.Name = "txtNota"
        Me.txtNota.Obrigatorio = True
        Me.txtNota.PermiteNegativo = False
        Me.txtNota.Service = Nothing
        Me.txtNota.SimularEnter = True
        Me.txtNota.Size = New System.Drawing.Size(58, 20)
        Me.txtNota.Sql = "Select * from T Where Codigo = ?"
        Me.txtNota.SQLite = False
        Me.txtNota.Tabela = Nothing
        Me.txtNota.TabIndex = 3
        Me.txtNota.Text = "0"
        Me.txtNota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNota.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numero
        Me.txtNota.txtNome = Nothing
        Me.txtNota.ValorPadrao = "0"
        Me.txtNota.Value = "0"
        '
        'cmdPesquisar
        '
        Me.cmdPesquisar.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdPesquisar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdPesquisar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdPesquisar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdPesquisar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdPesquisar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdPesquisar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdPesquisar.Depth = CType(2, Short)
        Me.cmdPesquisar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecTimer
        Me.cmdPesquisar.DropDownPicture = Nothing
        Me.cmdPesquisar.DropDownWidth = CType(18, Short)
        Me.cmdPesquisar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPesquisar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPesquisar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdPesquisar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdPesquisar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdPesquisar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdPesquisar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdPesquisar.Image = Nothing
        Me.cmdPesquisar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPesquisar.ImageDisabled = Nothing
        Me.cmdPesquisar.ImageDown = Nothing
        Me.cmdPesquisar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdPesquisar.ImageFocus = Nothing
        Me.cmdPesquisar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdPesquisar.ImageOver = Nothing
        Me.cmdPesquisar.Location = New System.Drawing.Point(608, 136)
        Me.cmdPesquisar.Name = "cmdPesquisar"
        Me.cmdPesquisar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdPesquisar.Size = New System.Drawing.Size(97, 23)
        Me.cmdPesquisar.TabIndex = 5
        Me.cmdPesquisar.Text = "Atualizar"
        Me.cmdPesquisar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdPesquisar.TextEffectSize = 1.0!
        Me.cmdPesquisar.TextFadeCycle = CType(-1, Short)
        Me.cmdPesquisar.TextFadeSpeed = CType(10, Short)
        Me.cmdPesquisar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdPesquisar.UseVisualStyleBackColor = False
        '
        'chkAtualizarAuto
        '
        Me.chkAtualizarAuto.AutoSize = True
        Me.chkAtualizarAuto.Location = New System.Drawing.Point(609, 115)
        Me.chkAtualizarAuto.Name = "chkAtualizarAuto"
        Me.chkAtualizarAuto.Size = New System.Drawing.Size(142, 17)
        Me.chkAtualizarAuto.TabIndex = 119
        Me.chkAtualizarAuto.Text = "Atualizar lista automático"
        Me.chkAtualizarAuto.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(16, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "Data Final:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDataF
        '
        Me.txtDataF.Aver = "DATA FINAL"
        Me.txtDataF.BackColor = System.Drawing.Color.White
        Me.txtDataF.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataF.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataF.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtDataF.Base = Nothing
        Me.txtDataF.CampoTela = "1"
        Me.txtDataF.CasasDecimais = CType(0, Byte)
        Me.txtDataF.DBCampo = ""
        Me.txtDataF.Existe = False
        Me.txtDataF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataF.ListaPesquisa = ""
        Me.txtDataF.Location = New System.Drawing.Point(77, 109)
        Me.txtDataF.Mascara = "__/__/____"
        Me.txtDataF.MaxLength = 10
        Me.txtDataF.MinLength = 0
        Me.txtDataF.Name = "txtDataF"
        Me.txtDataF.Obrigatorio = True
        Me.txtDataF.PermiteNegativo = False
        Me.txtDataF.Service = Nothing
        Me.txtDataF.SimularEnter = True
        Me.txtDataF.Size = New System.Drawing.Size(69, 20)
        Me.txtDataF.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataF.SQLite = False
        Me.txtDataF.Tabela = Nothing
        Me.txtDataF.TabIndex = 2
        Me.txtDataF.Text = "__/__/____"
        Me.txtDataF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataF.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numero
        Me.txtDataF.txtNome = Nothing
        Me.txtDataF.ValorPadrao = "0"
        Me.txtDataF.Value = "__/__/____"
        '
        'txtDataI
        '
        Me.txtDataI.Aver = "DATA INICIAL"
        Me.txtDataI.BackColor = System.Drawing.Color.White
        Me.txtDataI.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDataI.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtDataI.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtDataI.Base = Nothing
        Me.txtDataI.CampoTela = "1"
        Me.txtDataI.CasasDecimais = CType(0, Byte)
        Me.txtDataI.DBCampo = ""
        Me.txtDataI.Existe = False
        Me.txtDataI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.ListaPesquisa = ""
        Me.txtDataI.Location = New System.Drawing.Point(77, 85)
        Me.txtDataI.Mascara = "__/__/____"
        Me.txtDataI.MaxLength = 10
        Me.txtDataI.MinLength = 0
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Obrigatorio = True
        Me.txtDataI.PermiteNegativo = False
        Me.txtDataI.Service = Nothing
        Me.txtDataI.SimularEnter = True
        Me.txtDataI.Size = New System.Drawing.Size(69, 20)
        Me.txtDataI.Sql = "Select * from T Where Codigo = ?"
        Me.txtDataI.SQLite = False
        Me.txtDataI.Tabela = Nothing
        Me.txtDataI.TabIndex = 1
        Me.txtDataI.Text = "__/__/____"
        Me.txtDataI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataI.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numero
        Me.txtDataI.txtNome = Nothing
        Me.txtDataI.ValorPadrao = "0"
        Me.txtDataI.Value = "__/__/____"
        '
        'lblDataInicial
        '
        Me.lblDataInicial.AutoSize = True
        Me.lblDataInicial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataInicial.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataInicial.Location = New System.Drawing.Point(11, 88)
        Me.lblDataInicial.Name = "lblDataInicial"
        Me.lblDataInicial.Size = New System.Drawing.Size(63, 13)
        Me.lblDataInicial.TabIndex = 114
        Me.lblDataInicial.Text = "Data Inicial:"
        Me.lblDataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdValidadeCertificado
        '
        Me.cmdValidadeCertificado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdValidadeCertificado.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecClassic
        Me.cmdValidadeCertificado.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cmdValidadeCertificado.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cmdValidadeCertificado.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.cmdValidadeCertificado.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdValidadeCertificado.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdValidadeCertificado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdValidadeCertificado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.cmdValidadeCertificado.Depth = CType(2, Short)
        Me.cmdValidadeCertificado.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdValidadeCertificado.DropDownPicture = Nothing
        Me.cmdValidadeCertificado.DropDownWidth = CType(18, Short)
        Me.cmdValidadeCertificado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValidadeCertificado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdValidadeCertificado.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.cmdValidadeCertificado.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdValidadeCertificado.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdValidadeCertificado.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdValidadeCertificado.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdValidadeCertificado.Image = Nothing
        Me.cmdValidadeCertificado.ImageDisabled = Nothing
        Me.cmdValidadeCertificado.ImageDown = Nothing
        Me.cmdValidadeCertificado.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdValidadeCertificado.ImageFocus = Nothing
        Me.cmdValidadeCertificado.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdValidadeCertificado.ImageOver = Nothing
        Me.cmdValidadeCertificado.Location = New System.Drawing.Point(705, 472)
        Me.cmdValidadeCertificado.Name = "cmdValidadeCertificado"
        Me.cmdValidadeCertificado.ShowFocus = False
        Me.cmdValidadeCertificado.Size = New System.Drawing.Size(263, 17)
        Me.cmdValidadeCertificado.TabIndex = 120
        Me.cmdValidadeCertificado.TabStop = False
        Me.cmdValidadeCertificado.Text = "Certificado Válido até "
        Me.cmdValidadeCertificado.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdValidadeCertificado.TextEffectSize = 1.0!
        Me.cmdValidadeCertificado.TextFadeCycle = CType(-1, Short)
        Me.cmdValidadeCertificado.TextFadeSpeed = CType(10, Short)
        Me.cmdValidadeCertificado.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdValidadeCertificado.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5000
        '
        'cmdVisualizar
        '
        Me.cmdVisualizar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdVisualizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdVisualizar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdVisualizar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdVisualizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdVisualizar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdVisualizar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdVisualizar.Depth = CType(2, Short)
        Me.cmdVisualizar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdVisualizar.DropDownPicture = Nothing
        Me.cmdVisualizar.DropDownWidth = CType(18, Short)
        Me.cmdVisualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVisualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdVisualizar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdVisualizar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdVisualizar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdVisualizar.Image = My.Resources.Resources.Visualizar_24
        Me.cmdVisualizar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVisualizar.ImageDisabled = Nothing
        Me.cmdVisualizar.ImageDown = Nothing
        Me.cmdVisualizar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdVisualizar.ImageFocus = Nothing
        Me.cmdVisualizar.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdVisualizar.ImageOver = Nothing
        Me.cmdVisualizar.Location = New System.Drawing.Point(173, 164)
        Me.cmdVisualizar.Name = "cmdVisualizar"
        Me.cmdVisualizar.ShowFocus = False
        Me.cmdVisualizar.Size = New System.Drawing.Size(66, 44)
        Me.cmdVisualizar.TabIndex = 121
        Me.cmdVisualizar.TabStop = False
        Me.cmdVisualizar.Text = "Visualizar"
        Me.cmdVisualizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVisualizar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdVisualizar.TextEffectSize = 1.0!
        Me.cmdVisualizar.TextFadeCycle = CType(-1, Short)
        Me.cmdVisualizar.TextFadeSpeed = CType(10, Short)
        Me.cmdVisualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdVisualizar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdVisualizar.UseVisualStyleBackColor = False
        '
        'cmdXML
        '
        Me.cmdXML.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdXML.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdXML.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdXML.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdXML.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdXML.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdXML.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdXML.Depth = CType(2, Short)
        Me.cmdXML.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecTimer
        Me.cmdXML.DropDownPicture = Nothing
        Me.cmdXML.DropDownWidth = CType(18, Short)
        Me.cmdXML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdXML.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdXML.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdXML.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdXML.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdXML.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdXML.Image = CType(resources.GetObject("cmdXML.Image"), System.Drawing.Image)
        Me.cmdXML.ImageDisabled = Nothing
        Me.cmdXML.ImageDown = Nothing
        Me.cmdXML.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdXML.ImageFocus = Nothing
        Me.cmdXML.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdXML.ImageOver = Nothing
        Me.cmdXML.Location = New System.Drawing.Point(912, 490)
        Me.cmdXML.Name = "cmdXML"
        Me.cmdXML.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdXML.Size = New System.Drawing.Size(55, 63)
        Me.cmdXML.TabIndex = 123
        Me.cmdXML.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdXML.TextEffectSize = 1.0!
        Me.cmdXML.TextFadeCycle = CType(-1, Short)
        Me.cmdXML.TextFadeSpeed = CType(10, Short)
        Me.cmdXML.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdXML.ToolTipText = "Visualizar, salvar e localizar ERROS no XML"
        Me.cmdXML.UseVisualStyleBackColor = False
        '
        'mnIr
        '
        Me.mnIr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniContingencia, Me.mniInutilizar, Me.mniStatus, Me.mniNotasProblema, Me.mniItens, Me.mnRessincronizar, Me.mnGerarDanfe, Me.mnConsultaGTIN, Me.ComprovantePresenteToolStripMenuItem, Me.GerarCupomTEFToolStripMenuItem})
        Me.mnIr.Name = "mnSalvar"
        Me.mnIr.Size = New System.Drawing.Size(213, 224)
        '
        'mniContingencia
        '
        Me.mniContingencia.Name = "mniContingencia"
        Me.mniContingencia.Size = New System.Drawing.Size(212, 22)
        Me.mniContingencia.Text = "Contingência"
        '
        'mniInutilizar
        '
        Me.mniInutilizar.Name = "mniInutilizar"
        Me.mniInutilizar.Size = New System.Drawing.Size(212, 22)
        Me.mniInutilizar.Text = "Inutilizar"
        '
        'mniStatus
        '
        Me.mniStatus.Name = "mniStatus"
        Me.mniStatus.Size = New System.Drawing.Size(212, 22)
        Me.mniStatus.Text = "Status"
        '
        'mniNotasProblema
        '
        Me.mniNotasProblema.Name = "mniNotasProblema"
        Me.mniNotasProblema.Size = New System.Drawing.Size(212, 22)
        Me.mniNotasProblema.Text = "Notas com Problema"
        '
        'mniItens
        '
        Me.mniItens.Name = "mniItens"
        Me.mniItens.Size = New System.Drawing.Size(212, 22)
        Me.mniItens.Text = "Relação de Itens da NFC-e"
        '
        'mnRessincronizar
        '
        Me.mnRessincronizar.Name = "mnRessincronizar"
        Me.mnRessincronizar.Size = New System.Drawing.Size(212, 22)
        Me.mnRessincronizar.Text = "Ressincronizar"
        '
        'mnGerarDanfe
        '
        Me.mnGerarDanfe.Name = "mnGerarDanfe"
        Me.mnGerarDanfe.Size = New System.Drawing.Size(212, 22)
        Me.mnGerarDanfe.Text = "Gerar DANFE"
        '
        'mnConsultaGTIN
        '
        Me.mnConsultaGTIN.Name = "mnConsultaGTIN"
        Me.mnConsultaGTIN.Size = New System.Drawing.Size(212, 22)
        Me.mnConsultaGTIN.Text = "Consulta GTIN"
        '
        'ComprovantePresenteToolStripMenuItem
        '
        Me.ComprovantePresenteToolStripMenuItem.Name = "ComprovantePresenteToolStripMenuItem"
        Me.ComprovantePresenteToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ComprovantePresenteToolStripMenuItem.Text = "Comprovante Presente"
        '
        'GerarCupomTEFToolStripMenuItem
        '
        Me.GerarCupomTEFToolStripMenuItem.Name = "GerarCupomTEFToolStripMenuItem"
        Me.GerarCupomTEFToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.GerarCupomTEFToolStripMenuItem.Text = "Gerar Cupom TEF"
        '
        'cmdIr
        '
        Me.cmdIr.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdIr.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdIr.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdIr.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdIr.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdIr.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdIr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdIr.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdIr.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdIr.Depth = CType(2, Short)
        Me.cmdIr.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdIr.DropDownPicture = Nothing
        Me.cmdIr.DropDownWidth = CType(18, Short)
        Me.cmdIr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIr.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdIr.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdIr.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdIr.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdIr.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdIr.Image = My.Resources.Resources.Baixo_24
        Me.cmdIr.ImageDisabled = Nothing
        Me.cmdIr.ImageDown = Nothing
        Me.cmdIr.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdIr.ImageFocus = Nothing
        Me.cmdIr.ImageOffset = New System.Drawing.Point(0, -5)
        Me.cmdIr.ImageOver = Nothing
        Me.cmdIr.Location = New System.Drawing.Point(371, 164)
        Me.cmdIr.Name = "cmdIr"
        Me.cmdIr.ShowFocus = False
        Me.cmdIr.Size = New System.Drawing.Size(34, 44)
        Me.cmdIr.TabIndex = 165
        Me.cmdIr.Text = "Ir"
        Me.cmdIr.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdIr.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdIr.TextEffectSize = 1.0!
        Me.cmdIr.TextFadeCycle = CType(-1, Short)
        Me.cmdIr.TextFadeSpeed = CType(10, Short)
        Me.cmdIr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdIr.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdIr.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(82, 473)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(620, 15)
        Me.ProgressBar1.TabIndex = 166
        Me.ProgressBar1.Visible = False
        '
        'cmdCorrigirNFCe
        '
        Me.cmdCorrigirNFCe.Location = New System.Drawing.Point(775, 132)
        Me.cmdCorrigirNFCe.Name = "cmdCorrigirNFCe"
        Me.cmdCorrigirNFCe.Size = New System.Drawing.Size(96, 28)
        Me.cmdCorrigirNFCe.TabIndex = 167
        Me.cmdCorrigirNFCe.Text = "Corrigir NFC-e"
        Me.cmdCorrigirNFCe.UseVisualStyleBackColor = True
        Me.cmdCorrigirNFCe.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 169
        Me.Label6.Text = "Cliente:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdListaCliente
        '
        Me.cmdListaCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaCliente.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaCliente.Depth = CType(2, Short)
        Me.cmdListaCliente.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecTimer
        Me.cmdListaCliente.DropDownPicture = Nothing
        Me.cmdListaCliente.DropDownWidth = CType(18, Short)
        Me.cmdListaCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaCliente.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaCliente.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaCliente.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaCliente.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdListaCliente.ImageDisabled = Nothing
        Me.cmdListaCliente.ImageDown = Nothing
        Me.cmdListaCliente.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdListaCliente.ImageFocus = Nothing
        Me.cmdListaCliente.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.ImageOver = Nothing
        Me.cmdListaCliente.Location = New System.Drawing.Point(151, 134)
        Me.cmdListaCliente.Name = "cmdListaCliente"
        Me.cmdListaCliente.Size = New System.Drawing.Size(25, 22)
        Me.cmdListaCliente.TabIndex = 168
        Me.cmdListaCliente.TabStop = False
        Me.cmdListaCliente.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdListaCliente.TextEffectSize = 1.0!
        Me.cmdListaCliente.TextFadeCycle = CType(-1, Short)
        Me.cmdListaCliente.TextFadeSpeed = CType(10, Short)
        Me.cmdListaCliente.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.UseVisualStyleBackColor = False
        '
        'txtCliente
        '
        Me.txtCliente.Aver = "CLIENTE"
        Me.txtCliente.BackColor = System.Drawing.Color.White
        Me.txtCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCliente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCliente.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtCliente.Base = Nothing
        Me.txtCliente.CampoTela = "1"
        Me.txtCliente.CasasDecimais = CType(0, Byte)
        Me.txtCliente.DBCampo = ""
        Me.txtCliente.Existe = False
        Me.txtCliente.ListaPesquisa = ""
        Me.txtCliente.Location = New System.Drawing.Point(77, 135)
        Me.txtCliente.Mascara = ""
        Me.txtCliente.MinLength = 0
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Obrigatorio = True
        Me.txtCliente.PermiteNegativo = False
        Me.txtCliente.Service = Nothing
        Me.txtCliente.SimularEnter = True
        Me.txtCliente.Size = New System.Drawing.Size(69, 20)
        Me.txtCliente.Sql = "Select * from T Where Codigo = ?"
        Me.txtCliente.SQLite = False
        Me.txtCliente.Tabela = Nothing
        Me.txtCliente.TabIndex = 4
        Me.txtCliente.Text = "0"
        Me.txtCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCliente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numero
        Me.txtCliente.txtNome = Nothing
        Me.txtCliente.ValorPadrao = "0"
        Me.txtCliente.Value = "0"
        '
        'txtNomeCliente
        '
        Me.txtNomeCliente.Aver = "NOTA"
        Me.txtNomeCliente.BackColor = System.Drawing.Color.White
        Me.txtNomeCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeCliente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeCliente.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtNomeCliente.Base = Nothing
        Me.txtNomeCliente.CampoTela = "1"
        Me.txtNomeCliente.CasasDecimais = CType(0, Byte)
        Me.txtNomeCliente.DBCampo = ""
        Me.txtNomeCliente.Enabled = False
        Me.txtNomeCliente.Existe = False
        Me.txtNomeCliente.ListaPesquisa = ""
        Me.txtNomeCliente.Location = New System.Drawing.Point(181, 135)
        Me.txtNomeCliente.Mascara = ""
        Me.txtNomeCliente.MinLength = 0
        Me.txtNomeCliente.Name = "txtNomeCliente"
        Me.txtNomeCliente.Obrigatorio = True
        Me.txtNomeCliente.PermiteNegativo = False
        Me.txtNomeCliente.Service = Nothing
        Me.txtNomeCliente.SimularEnter = True
        Me.txtNomeCliente.Size = New System.Drawing.Size(131, 20)
        Me.txtNomeCliente.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeCliente.SQLite = False
        Me.txtNomeCliente.Tabela = Nothing
        Me.txtNomeCliente.TabIndex = 171
        Me.txtNomeCliente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Texto
        Me.txtNomeCliente.txtNome = Nothing
        Me.txtNomeCliente.ValorPadrao = ""
        Me.txtNomeCliente.Value = ""
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(968, 72)
        Me.pnCabecalho.TabIndex = 172
        '
        'cmdSetarDataAtualSelecionadosComProblema
        '
        Me.cmdSetarDataAtualSelecionadosComProblema.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdSetarDataAtualSelecionadosComProblema.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSetarDataAtualSelecionadosComProblema.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSetarDataAtualSelecionadosComProblema.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdSetarDataAtualSelecionadosComProblema.Depth = CType(2, Short)
        Me.cmdSetarDataAtualSelecionadosComProblema.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdSetarDataAtualSelecionadosComProblema.DropDownPicture = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.DropDownWidth = CType(18, Short)
        Me.cmdSetarDataAtualSelecionadosComProblema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetarDataAtualSelecionadosComProblema.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetarDataAtualSelecionadosComProblema.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSetarDataAtualSelecionadosComProblema.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSetarDataAtualSelecionadosComProblema.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSetarDataAtualSelecionadosComProblema.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSetarDataAtualSelecionadosComProblema.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSetarDataAtualSelecionadosComProblema.Image = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageDisabled = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageDown = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageFocus = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdSetarDataAtualSelecionadosComProblema.ImageOver = Nothing
        Me.cmdSetarDataAtualSelecionadosComProblema.Location = New System.Drawing.Point(455, 164)
        Me.cmdSetarDataAtualSelecionadosComProblema.Name = "cmdSetarDataAtualSelecionadosComProblema"
        Me.cmdSetarDataAtualSelecionadosComProblema.ShowFocus = False
        Me.cmdSetarDataAtualSelecionadosComProblema.Size = New System.Drawing.Size(124, 44)
        Me.cmdSetarDataAtualSelecionadosComProblema.TabIndex = 173
        Me.cmdSetarDataAtualSelecionadosComProblema.TabStop = False
        Me.cmdSetarDataAtualSelecionadosComProblema.Text = "Alterar para data atual os selecionados com erro ou aguardando"
        Me.cmdSetarDataAtualSelecionadosComProblema.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdSetarDataAtualSelecionadosComProblema.TextEffectSize = 1.0!
        Me.cmdSetarDataAtualSelecionadosComProblema.TextFadeCycle = CType(-1, Short)
        Me.cmdSetarDataAtualSelecionadosComProblema.TextFadeSpeed = CType(10, Short)
        Me.cmdSetarDataAtualSelecionadosComProblema.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSetarDataAtualSelecionadosComProblema.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSetarDataAtualSelecionadosComProblema.UseVisualStyleBackColor = False
        '
        'cmdBuscarCupomRetaguarda
        '
        Me.cmdBuscarCupomRetaguarda.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdBuscarCupomRetaguarda.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdBuscarCupomRetaguarda.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdBuscarCupomRetaguarda.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdBuscarCupomRetaguarda.Depth = CType(2, Short)
        Me.cmdBuscarCupomRetaguarda.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdBuscarCupomRetaguarda.DropDownPicture = Nothing
        Me.cmdBuscarCupomRetaguarda.DropDownWidth = CType(18, Short)
        Me.cmdBuscarCupomRetaguarda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscarCupomRetaguarda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscarCupomRetaguarda.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdBuscarCupomRetaguarda.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdBuscarCupomRetaguarda.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdBuscarCupomRetaguarda.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdBuscarCupomRetaguarda.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdBuscarCupomRetaguarda.Image = Nothing
        Me.cmdBuscarCupomRetaguarda.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBuscarCupomRetaguarda.ImageDisabled = Nothing
        Me.cmdBuscarCupomRetaguarda.ImageDown = Nothing
        Me.cmdBuscarCupomRetaguarda.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdBuscarCupomRetaguarda.ImageFocus = Nothing
        Me.cmdBuscarCupomRetaguarda.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdBuscarCupomRetaguarda.ImageOver = Nothing
        Me.cmdBuscarCupomRetaguarda.Location = New System.Drawing.Point(579, 164)
        Me.cmdBuscarCupomRetaguarda.Name = "cmdBuscarCupomRetaguarda"
        Me.cmdBuscarCupomRetaguarda.ShowFocus = False
        Me.cmdBuscarCupomRetaguarda.Size = New System.Drawing.Size(81, 44)
        Me.cmdBuscarCupomRetaguarda.TabIndex = 174
        Me.cmdBuscarCupomRetaguarda.TabStop = False
        Me.cmdBuscarCupomRetaguarda.Text = "Buscar Cupom Retaguarda"
        Me.cmdBuscarCupomRetaguarda.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdBuscarCupomRetaguarda.TextEffectSize = 1.0!
        Me.cmdBuscarCupomRetaguarda.TextFadeCycle = CType(-1, Short)
        Me.cmdBuscarCupomRetaguarda.TextFadeSpeed = CType(10, Short)
        Me.cmdBuscarCupomRetaguarda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdBuscarCupomRetaguarda.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdBuscarCupomRetaguarda.UseVisualStyleBackColor = False
        '
        'cmdImprimirCupom
        '
        Me.cmdImprimirCupom.Location = New System.Drawing.Point(775, 98)
        Me.cmdImprimirCupom.Name = "cmdImprimirCupom"
        Me.cmdImprimirCupom.Size = New System.Drawing.Size(96, 34)
        Me.cmdImprimirCupom.TabIndex = 175
        Me.cmdImprimirCupom.Text = "Gerar Impressão Cupom"
        Me.cmdImprimirCupom.UseVisualStyleBackColor = True
        Me.cmdImprimirCupom.Visible = False
        '
        'cmdSair
        '
        Me.cmdSair.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecXPLayout
        Me.cmdSair.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSair.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSair.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSair.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
        Me.cmdSair.Depth = CType(2, Short)
        Me.cmdSair.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOver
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
        Me.cmdSair.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdSair.ImageFocus = Nothing
        Me.cmdSair.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdSair.ImageOver = Nothing
        Me.cmdSair.Location = New System.Drawing.Point(404, 164)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.ShowFocus = False
        Me.cmdSair.Size = New System.Drawing.Size(51, 44)
        Me.cmdSair.TabIndex = 176
        Me.cmdSair.TabStop = False
        Me.cmdSair.Text = "Sair"
        Me.cmdSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSair.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdSair.TextEffectSize = 1.0!
        Me.cmdSair.TextFadeCycle = CType(-1, Short)
        Me.cmdSair.TextFadeSpeed = CType(10, Short)
        Me.cmdSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSair.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'cmdGerarCupomTEFTransacao
        '
        Me.cmdGerarCupomTEFTransacao.Location = New System.Drawing.Point(870, 98)
        Me.cmdGerarCupomTEFTransacao.Name = "cmdGerarCupomTEFTransacao"
        Me.cmdGerarCupomTEFTransacao.Size = New System.Drawing.Size(96, 34)
        Me.cmdGerarCupomTEFTransacao.TabIndex = 177
        Me.cmdGerarCupomTEFTransacao.Text = "Gerar Cupom TEF Transação"
        Me.cmdGerarCupomTEFTransacao.UseVisualStyleBackColor = True
        Me.cmdGerarCupomTEFTransacao.Visible = False
        '
        'cmdTeste
        '
        Me.cmdTeste.Location = New System.Drawing.Point(870, 132)
        Me.cmdTeste.Name = "cmdTeste"
        Me.cmdTeste.Size = New System.Drawing.Size(96, 28)
        Me.cmdTeste.TabIndex = 178
        Me.cmdTeste.Text = "Teste"
        Me.cmdTeste.UseVisualStyleBackColor = True
        Me.cmdTeste.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(613, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 13)
        Me.Label3.TabIndex = 180
        Me.Label3.Text = "Segundos espera entre comprovantes:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSegundosEsperaEntreComprovantes
        '
        Me.txtSegundosEsperaEntreComprovantes.Aver = ""
        Me.txtSegundosEsperaEntreComprovantes.BackColor = System.Drawing.Color.White
        Me.txtSegundosEsperaEntreComprovantes.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSegundosEsperaEntreComprovantes.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSegundosEsperaEntreComprovantes.BackColorObrigatorio = System.Drawing.Color.White
        Me.txtSegundosEsperaEntreComprovantes.Base = Nothing
        Me.txtSegundosEsperaEntreComprovantes.CampoTela = "1"
        Me.txtSegundosEsperaEntreComprovantes.CasasDecimais = CType(0, Byte)
        Me.txtSegundosEsperaEntreComprovantes.DBCampo = ""
        Me.txtSegundosEsperaEntreComprovantes.Existe = False
        Me.txtSegundosEsperaEntreComprovantes.ListaPesquisa = ""
        Me.txtSegundosEsperaEntreComprovantes.Location = New System.Drawing.Point(805, 75)
        Me.txtSegundosEsperaEntreComprovantes.Mascara = ""
        Me.txtSegundosEsperaEntreComprovantes.MaxLength = 2
        Me.txtSegundosEsperaEntreComprovantes.MinLength = 0
        Me.txtSegundosEsperaEntreComprovantes.Name = "txtSegundosEsperaEntreComprovantes"
        Me.txtSegundosEsperaEntreComprovantes.Obrigatorio = True
        Me.txtSegundosEsperaEntreComprovantes.PermiteNegativo = False
        Me.txtSegundosEsperaEntreComprovantes.Service = Nothing
        Me.txtSegundosEsperaEntreComprovantes.SimularEnter = True
        Me.txtSegundosEsperaEntreComprovantes.Size = New System.Drawing.Size(58, 20)
        Me.txtSegundosEsperaEntreComprovantes.Sql = "Select * from T Where Codigo = ?"
        Me.txtSegundosEsperaEntreComprovantes.SQLite = False
        Me.txtSegundosEsperaEntreComprovantes.Tabela = Nothing
        Me.txtSegundosEsperaEntreComprovantes.TabIndex = 179
        Me.txtSegundosEsperaEntreComprovantes.Text = "0"
        Me.txtSegundosEsperaEntreComprovantes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSegundosEsperaEntreComprovantes.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numero
        Me.txtSegundosEsperaEntreComprovantes.txtNome = Nothing
        Me.txtSegundosEsperaEntreComprovantes.ValorPadrao = "0"
        Me.txtSegundosEsperaEntreComprovantes.Value = "0"
        '
        'frmNFCeManutencao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(968, 555)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSegundosEsperaEntreComprovantes)
        Me.Controls.Add(Me.cmdTeste)
        Me.Controls.Add(Me.cmdGerarCupomTEFTransacao)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdImprimirCupom)
        Me.Controls.Add(Me.cmdBuscarCupomRetaguarda)
        Me.Controls.Add(Me.cmdSetarDataAtualSelecionadosComProblema)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.txtNomeCliente)
        Me.Controls.Add(Me.txtCliente)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdListaCliente)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNota)
        Me.Controls.Add(Me.cmdCorrigirNFCe)
        Me.Controls.Add(Me.cmdPesquisar)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.chkAtualizarAuto)
        Me.Controls.Add(Me.cmdXML)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdIr)
        Me.Controls.Add(Me.txtDataF)
        Me.Controls.Add(Me.cmdVisualizar)
        Me.Controls.Add(Me.txtDataI)
        Me.Controls.Add(Me.lblDataInicial)
        Me.Controls.Add(Me.cmdValidadeCertificado)
        Me.Controls.Add(Me.cmdTransmitir)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.txtMensagem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdNenhum)
        Me.Controls.Add(Me.cmdTodos)
        Me.Controls.Add(Me.MyCommandButtonNET1)
        Me.Controls.Add(Me.grd)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmNFCeManutencao"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção NFC-e"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.mnIr.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
