Partial Class frmLiquidacaoManutencao
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.cmdAlterar = New Namtuk.MyCommandButtonNET()
        Me.cmdNovo = New Namtuk.MyCommandButtonNET()
        Me.cmdExcluir = New Namtuk.MyCommandButtonNET()
        Me.MyCommandButtonNET1 = New Namtuk.MyCommandButtonNET()
        Me.txtTotal = New System.Windows.Forms.Label()
        Me.txtPago = New System.Windows.Forms.Label()
        Me.lblPago = New System.Windows.Forms.Label()
        Me.txtTroco = New System.Windows.Forms.Label()
        Me.lblTroco = New System.Windows.Forms.Label()
        Me.cmdLiquidar = New Namtuk.MyCommandButtonNET()
        Me.chkGravarTrocoComoJuro = New System.Windows.Forms.CheckBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdSair = New System.Windows.Forms.PictureBox()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSair, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 333)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(695, 60)
        Me.Label3.TabIndex = 77
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblTitulo.Size = New System.Drawing.Size(697, 44)
        Me.lblTitulo.TabIndex = 75
        Me.lblTitulo.Text = "Liquidação"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grd
        '
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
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
        Me.grd.Location = New System.Drawing.Point(1, 74)
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Size = New System.Drawing.Size(695, 258)
        Me.grd.TabIndex = 103
        Me.grd.TabStop = False
        '
        'cmdAlterar
        '
        Me.cmdAlterar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindows
        Me.cmdAlterar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAlterar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAlterar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdAlterar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAlterar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdAlterar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlterar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdAlterar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
        Me.cmdAlterar.Depth = CType(2, Short)
        Me.cmdAlterar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
        Me.cmdAlterar.DropDownPicture = Nothing
        Me.cmdAlterar.DropDownWidth = CType(18, Short)
        Me.cmdAlterar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlterar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAlterar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAlterar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAlterar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAlterar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlterar.Image = My.Resources.Resources.Alterar_24
        Me.cmdAlterar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAlterar.ImageDisabled = Nothing
        Me.cmdAlterar.ImageDown = Nothing
        Me.cmdAlterar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdAlterar.ImageFocus = Nothing
        Me.cmdAlterar.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdAlterar.ImageOver = Nothing
        Me.cmdAlterar.Location = New System.Drawing.Point(35, 44)
        Me.cmdAlterar.Name = "cmdAlterar"
        Me.cmdAlterar.ShowFocus = False
        Me.cmdAlterar.Size = New System.Drawing.Size(35, 31)
        Me.cmdAlterar.TabIndex = 105
        Me.cmdAlterar.TabStop = False
        Me.cmdAlterar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdAlterar.TextEffectSize = 1.0!
        Me.cmdAlterar.TextFadeCycle = CType(-1, Short)
        Me.cmdAlterar.TextFadeSpeed = CType(10, Short)
        Me.cmdAlterar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAlterar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlterar.ToolTipText = "Alterar"
        Me.cmdAlterar.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindows
        Me.cmdNovo.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNovo.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNovo.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdNovo.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNovo.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdNovo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdNovo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdNovo.Depth = CType(2, Short)
        Me.cmdNovo.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
        Me.cmdNovo.DropDownPicture = Nothing
        Me.cmdNovo.DropDownWidth = CType(18, Short)
        Me.cmdNovo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdNovo.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdNovo.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdNovo.Image = My.Resources.Resources.Novo_24
        Me.cmdNovo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdNovo.ImageDisabled = Nothing
        Me.cmdNovo.ImageDown = Nothing
        Me.cmdNovo.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdNovo.ImageFocus = Nothing
        Me.cmdNovo.ImageOffset = New System.Drawing.Point(0, 1)
        Me.cmdNovo.ImageOver = Nothing
        Me.cmdNovo.Location = New System.Drawing.Point(1, 44)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.ShowFocus = False
        Me.cmdNovo.Size = New System.Drawing.Size(35, 31)
        Me.cmdNovo.TabIndex = 104
        Me.cmdNovo.TabStop = False
        Me.cmdNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNovo.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdNovo.TextEffectSize = 1.0!
        Me.cmdNovo.TextFadeCycle = CType(-1, Short)
        Me.cmdNovo.TextFadeSpeed = CType(10, Short)
        Me.cmdNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNovo.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdNovo.ToolTipText = "Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindows
        Me.cmdExcluir.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdExcluir.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdExcluir.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdExcluir.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdExcluir.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdExcluir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdExcluir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdExcluir.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
        Me.cmdExcluir.Depth = CType(2, Short)
        Me.cmdExcluir.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
        Me.cmdExcluir.DropDownPicture = Nothing
        Me.cmdExcluir.DropDownWidth = CType(18, Short)
        Me.cmdExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdExcluir.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdExcluir.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdExcluir.Image = My.Resources.Resources.Excluir_24
        Me.cmdExcluir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExcluir.ImageDisabled = Nothing
        Me.cmdExcluir.ImageDown = Nothing
        Me.cmdExcluir.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdExcluir.ImageFocus = Nothing
        Me.cmdExcluir.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdExcluir.ImageOver = Nothing
        Me.cmdExcluir.Location = New System.Drawing.Point(70, 44)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.ShowFocus = False
        Me.cmdExcluir.Size = New System.Drawing.Size(35, 31)
        Me.cmdExcluir.TabIndex = 106
        Me.cmdExcluir.TabStop = False
        Me.cmdExcluir.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdExcluir.TextEffectSize = 1.0!
        Me.cmdExcluir.TextFadeCycle = CType(-1, Short)
        Me.cmdExcluir.TextFadeSpeed = CType(10, Short)
        Me.cmdExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdExcluir.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdExcluir.ToolTipText = "Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'MyCommandButtonNET1
        '
        Me.MyCommandButtonNET1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyCommandButtonNET1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecWindows
        Me.MyCommandButtonNET1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.MyCommandButtonNET1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MyCommandButtonNET1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.MyCommandButtonNET1.Depth = CType(2, Short)
        Me.MyCommandButtonNET1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDefault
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
        Me.MyCommandButtonNET1.Location = New System.Drawing.Point(104, 44)
        Me.MyCommandButtonNET1.Name = "MyCommandButtonNET1"
        Me.MyCommandButtonNET1.ShowFocus = False
        Me.MyCommandButtonNET1.Size = New System.Drawing.Size(592, 31)
        Me.MyCommandButtonNET1.TabIndex = 107
        Me.MyCommandButtonNET1.TabStop = False
        Me.MyCommandButtonNET1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.MyCommandButtonNET1.TextEffectSize = 1.0!
        Me.MyCommandButtonNET1.TextFadeCycle = CType(-1, Short)
        Me.MyCommandButtonNET1.TextFadeSpeed = CType(10, Short)
        Me.MyCommandButtonNET1.TextOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.UseVisualStyleBackColor = False
        '
        'txtTotal
        '
        Me.txtTotal.AutoSize = True
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtTotal.Location = New System.Drawing.Point(63, 336)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(125, 29)
        Me.txtTotal.TabIndex = 109
        Me.txtTotal.Text = "99.999,00"
        '
        'txtPago
        '
        Me.txtPago.AutoSize = True
        Me.txtPago.BackColor = System.Drawing.Color.White
        Me.txtPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPago.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtPago.Location = New System.Drawing.Point(63, 363)
        Me.txtPago.Name = "txtPago"
        Me.txtPago.Size = New System.Drawing.Size(125, 29)
        Me.txtPago.TabIndex = 111
        Me.txtPago.Text = "99.999,00"
        '
        'lblPago
        '
        Me.lblPago.AutoSize = True
        Me.lblPago.BackColor = System.Drawing.Color.White
        Me.lblPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPago.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblPago.Location = New System.Drawing.Point(2, 365)
        Me.lblPago.Name = "lblPago"
        Me.lblPago.Size = New System.Drawing.Size(68, 25)
        Me.lblPago.TabIndex = 110
        Me.lblPago.Text = "Pago:"
        '
        'txtTroco
        '
        Me.txtTroco.AutoSize = True
        Me.txtTroco.BackColor = System.Drawing.Color.White
        Me.txtTroco.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTroco.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtTroco.Location = New System.Drawing.Point(287, 363)
        Me.txtTroco.Name = "txtTroco"
        Me.txtTroco.Size = New System.Drawing.Size(90, 29)
        Me.txtTroco.TabIndex = 113
        Me.txtTroco.Text = "999,99"
        '
        'lblTroco
        '
        Me.lblTroco.AutoSize = True
        Me.lblTroco.BackColor = System.Drawing.Color.White
        Me.lblTroco.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTroco.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTroco.Location = New System.Drawing.Point(221, 365)
        Me.lblTroco.Name = "lblTroco"
        Me.lblTroco.Size = New System.Drawing.Size(73, 25)
        Me.lblTroco.TabIndex = 112
        Me.lblTroco.Text = "Troco:"
        '
        'cmdLiquidar
        '
        Me.cmdLiquidar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLiquidar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecOpaque
        Me.cmdLiquidar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdLiquidar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdLiquidar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdLiquidar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdLiquidar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdLiquidar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdLiquidar.BorderColor = System.Drawing.Color.Red
        Me.cmdLiquidar.Depth = CType(2, Short)
        Me.cmdLiquidar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDownUp
        Me.cmdLiquidar.DropDownPicture = Nothing
        Me.cmdLiquidar.DropDownWidth = CType(18, Short)
        Me.cmdLiquidar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLiquidar.ForeColor = System.Drawing.Color.White
        Me.cmdLiquidar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdLiquidar.ForeColorDown = System.Drawing.Color.White
        Me.cmdLiquidar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdLiquidar.ForeColorOver = System.Drawing.Color.White
        Me.cmdLiquidar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdLiquidar.Image = Nothing
        Me.cmdLiquidar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLiquidar.ImageDisabled = Nothing
        Me.cmdLiquidar.ImageDown = Nothing
        Me.cmdLiquidar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdLiquidar.ImageFocus = Nothing
        Me.cmdLiquidar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdLiquidar.ImageOver = Nothing
        Me.cmdLiquidar.Location = New System.Drawing.Point(586, 349)
        Me.cmdLiquidar.Name = "cmdLiquidar"
        Me.cmdLiquidar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdLiquidar.Size = New System.Drawing.Size(109, 43)
        Me.cmdLiquidar.TabIndex = 114
        Me.cmdLiquidar.Text = "Liquidar"
        Me.cmdLiquidar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdLiquidar.TextEffectSize = 1.0!
        Me.cmdLiquidar.TextFadeCycle = CType(-1, Short)
        Me.cmdLiquidar.TextFadeSpeed = CType(10, Short)
        Me.cmdLiquidar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdLiquidar.UseVisualStyleBackColor = False
        '
        'chkGravarTrocoComoJuro
        '
        Me.chkGravarTrocoComoJuro.AutoSize = True
        Me.chkGravarTrocoComoJuro.BackColor = System.Drawing.Color.White
        Me.chkGravarTrocoComoJuro.Location = New System.Drawing.Point(226, 345)
        Me.chkGravarTrocoComoJuro.Name = "chkGravarTrocoComoJuro"
        Me.chkGravarTrocoComoJuro.Size = New System.Drawing.Size(160, 17)
        Me.chkGravarTrocoComoJuro.TabIndex = 116
        Me.chkGravarTrocoComoJuro.Text = "Gravar TROCO como JURO"
        Me.chkGravarTrocoComoJuro.UseVisualStyleBackColor = False
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.BackColor = System.Drawing.Color.White
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTotal.Location = New System.Drawing.Point(4, 338)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(66, 25)
        Me.lblTotal.TabIndex = 108
        Me.lblTotal.Text = "Total:"
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSair.Image = My.Resources.Resources.Excluir_24
        Me.cmdSair.Location = New System.Drawing.Point(671, 2)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(24, 23)
        Me.cmdSair.TabIndex = 117
        Me.cmdSair.TabStop = False
        Me.cmdSair.Visible = False
        '
        'frmLiquidacaoManutencao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(697, 394)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.chkGravarTrocoComoJuro)
        Me.Controls.Add(Me.cmdLiquidar)
        Me.Controls.Add(Me.txtTroco)
        Me.Controls.Add(Me.lblTroco)
        Me.Controls.Add(Me.txtPago)
        Me.Controls.Add(Me.lblPago)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.cmdAlterar)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.MyCommandButtonNET1)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLiquidacaoManutencao"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liquidação"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSair, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
