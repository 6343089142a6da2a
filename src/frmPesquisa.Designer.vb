<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesquisa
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
        Me.components = New System.ComponentModel.Container()
        Me.grdGrid = New System.Windows.Forms.DataGridView()
        Me.cmdOK = New Namtuk.MyCommandButtonNET()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.lblSelecao = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OpçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListaGrande = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComandoSQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSair = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostrarTodosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAguarde = New Namtuk.MyCommandButtonNET()
        Me.txtRegistros = New Namtuk.MyCommandButtonNET()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Text1 = New Namtuk.MyCommandButtonNET()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdGrid
        '
        Me.grdGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrid.BackgroundColor = System.Drawing.Color.White
        Me.grdGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGrid.Location = New System.Drawing.Point(0, 24)
        Me.grdGrid.Name = "grdGrid"
        Me.grdGrid.Size = New System.Drawing.Size(691, 286)
        Me.grdGrid.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdOK.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdOK.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdOK.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdOK.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdOK.Depth = CType(2, Short)
        Me.cmdOK.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdOK.DropDownPicture = Nothing
        Me.cmdOK.DropDownWidth = CType(18, Short)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdOK.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdOK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdOK.Image = Nothing
        Me.cmdOK.ImageDisabled = Nothing
        Me.cmdOK.ImageDown = Nothing
        Me.cmdOK.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Normal
        Me.cmdOK.ImageFocus = Nothing
        Me.cmdOK.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdOK.ImageOver = Nothing
        Me.cmdOK.Location = New System.Drawing.Point(599, 341)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 29)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdOK.TextEffectSize = 1.0!
        Me.cmdOK.TextFadeCycle = CType(-1, Short)
        Me.cmdOK.TextFadeSpeed = CType(10, Short)
        Me.cmdOK.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSair.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdSair.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdSair.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdSair.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdSair.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSair.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdSair.Depth = CType(2, Short)
        Me.cmdSair.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdSair.DropDownPicture = Nothing
        Me.cmdSair.DropDownWidth = CType(18, Short)
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSair.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSair.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSair.Image = Nothing
        Me.cmdSair.ImageDisabled = Nothing
        Me.cmdSair.ImageDown = Nothing
        Me.cmdSair.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Normal
        Me.cmdSair.ImageFocus = Nothing
        Me.cmdSair.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.ImageOver = Nothing
        Me.cmdSair.Location = New System.Drawing.Point(599, 376)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(87, 29)
        Me.cmdSair.TabIndex = 3
        Me.cmdSair.Text = "Sair"
        Me.cmdSair.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdSair.TextEffectSize = 1.0!
        Me.cmdSair.TextFadeCycle = CType(-1, Short)
        Me.cmdSair.TextFadeSpeed = CType(10, Short)
        Me.cmdSair.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(7, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(319, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Use as teclas F1, F2, ... para alterar o campo/coluna de pesquisa."
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.CausesValidation = False
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(7, 401)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tecle CTRL para repetir ultima pesquisa."
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(1, 346)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Procurar em:"
        '
        'Combo1
        '
        Me.Combo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Combo1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.Location = New System.Drawing.Point(86, 341)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(205, 21)
        Me.Combo1.TabIndex = 7
        '
        'Combo2
        '
        Me.Combo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Combo2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Location = New System.Drawing.Point(358, 341)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(137, 21)
        Me.Combo2.TabIndex = 8
        Me.Combo2.Visible = False
        '
        'lblSelecao
        '
        Me.lblSelecao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSelecao.AutoSize = True
        Me.lblSelecao.BackColor = System.Drawing.Color.Transparent
        Me.lblSelecao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelecao.ForeColor = System.Drawing.Color.White
        Me.lblSelecao.Location = New System.Drawing.Point(295, 345)
        Me.lblSelecao.Name = "lblSelecao"
        Me.lblSelecao.Size = New System.Drawing.Size(57, 13)
        Me.lblSelecao.TabIndex = 10
        Me.lblSelecao.Text = "Seleção:"
        Me.lblSelecao.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpçõesToolStripMenuItem, Me.MostrarTodosToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(691, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OpçõesToolStripMenuItem
        '
        Me.OpçõesToolStripMenuItem.Checked = True
        Me.OpçõesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OpçõesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListaGrande, Me.mnuComandoSQL, Me.mnuSair})
        Me.OpçõesToolStripMenuItem.Name = "OpçõesToolStripMenuItem"
        Me.OpçõesToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.OpçõesToolStripMenuItem.Text = "Opções"
        '
        'mnuListaGrande
        '
        Me.mnuListaGrande.Name = "mnuListaGrande"
        Me.mnuListaGrande.Size = New System.Drawing.Size(151, 22)
        Me.mnuListaGrande.Text = "Lista Grande"
        '
        'mnuComandoSQL
        '
        Me.mnuComandoSQL.Name = "mnuComandoSQL"
        Me.mnuComandoSQL.Size = New System.Drawing.Size(151, 22)
        Me.mnuComandoSQL.Text = "Comando SQL"
        '
        'mnuSair
        '
        Me.mnuSair.Name = "mnuSair"
        Me.mnuSair.Size = New System.Drawing.Size(151, 22)
        Me.mnuSair.Text = "Sair"
        '
        'MostrarTodosToolStripMenuItem
        '
        Me.MostrarTodosToolStripMenuItem.Name = "MostrarTodosToolStripMenuItem"
        Me.MostrarTodosToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.MostrarTodosToolStripMenuItem.Text = "Mostrar Todos"
        '
        'cmdAguarde
        '
        Me.cmdAguarde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAguarde.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAguarde.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAguarde.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdAguarde.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAguarde.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdAguarde.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAguarde.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdAguarde.Depth = CType(2, Short)
        Me.cmdAguarde.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.cmdAguarde.DropDownPicture = Nothing
        Me.cmdAguarde.DropDownWidth = CType(18, Short)
        Me.cmdAguarde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAguarde.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.cmdAguarde.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAguarde.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAguarde.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAguarde.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAguarde.Image = Nothing
        Me.cmdAguarde.ImageDisabled = Nothing
        Me.cmdAguarde.ImageDown = Nothing
        Me.cmdAguarde.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Normal
        Me.cmdAguarde.ImageFocus = Nothing
        Me.cmdAguarde.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAguarde.ImageOver = Nothing
        Me.cmdAguarde.Location = New System.Drawing.Point(238, 255)
        Me.cmdAguarde.Name = "cmdAguarde"
        Me.cmdAguarde.Size = New System.Drawing.Size(242, 37)
        Me.cmdAguarde.TabIndex = 12
        Me.cmdAguarde.Text = "Aguarde... Pesquisando"
        Me.cmdAguarde.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdAguarde.TextEffectSize = 1.0!
        Me.cmdAguarde.TextFadeCycle = CType(-1, Short)
        Me.cmdAguarde.TextFadeSpeed = CType(10, Short)
        Me.cmdAguarde.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAguarde.UseVisualStyleBackColor = False
        '
        'txtRegistros
        '
        Me.txtRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegistros.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.ThemeXP
        Me.txtRegistros.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtRegistros.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtRegistros.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.txtRegistros.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtRegistros.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.txtRegistros.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.txtRegistros.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.txtRegistros.Depth = CType(2, Short)
        Me.txtRegistros.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.txtRegistros.DropDownPicture = Nothing
        Me.txtRegistros.DropDownWidth = CType(18, Short)
        Me.txtRegistros.Enabled = False
        Me.txtRegistros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRegistros.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.txtRegistros.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.txtRegistros.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.txtRegistros.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.txtRegistros.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.txtRegistros.Image = Nothing
        Me.txtRegistros.ImageDisabled = Nothing
        Me.txtRegistros.ImageDown = Nothing
        Me.txtRegistros.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Normal
        Me.txtRegistros.ImageFocus = Nothing
        Me.txtRegistros.ImageOffset = New System.Drawing.Point(0, 0)
        Me.txtRegistros.ImageOver = Nothing
        Me.txtRegistros.Location = New System.Drawing.Point(518, 383)
        Me.txtRegistros.Name = "txtRegistros"
        Me.txtRegistros.Size = New System.Drawing.Size(71, 22)
        Me.txtRegistros.TabIndex = 13
        Me.txtRegistros.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.txtRegistros.TextEffectSize = 1.0!
        Me.txtRegistros.TextFadeCycle = CType(-1, Short)
        Me.txtRegistros.TextFadeSpeed = CType(10, Short)
        Me.txtRegistros.TextOffset = New System.Drawing.Point(0, 0)
        Me.txtRegistros.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(515, 366)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Nº Registros"
        '
        'Text1
        '
        Me.Text1.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.ThemeXP
        Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Text1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Text1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Text1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Text1.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Text1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Text1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.Text1.DefaultThemes = Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault.ThemeXP
        Me.Text1.Depth = CType(2, Short)
        Me.Text1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseDown
        Me.Text1.DropDownPicture = Nothing
        Me.Text1.DropDownWidth = CType(18, Short)
        Me.Text1.Enabled = False
        Me.Text1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Text1.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.Text1.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.Text1.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.Text1.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.Text1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Text1.Image = Nothing
        Me.Text1.ImageDisabled = Nothing
        Me.Text1.ImageDown = Nothing
        Me.Text1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Normal
        Me.Text1.ImageFocus = Nothing
        Me.Text1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.Text1.ImageOver = Nothing
        Me.Text1.Location = New System.Drawing.Point(4, 316)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(287, 20)
        Me.Text1.TabIndex = 15
        Me.Text1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Text1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.Text1.TextEffectSize = 1.0!
        Me.Text1.TextFadeCycle = CType(-1, Short)
        Me.Text1.TextFadeSpeed = CType(10, Short)
        Me.Text1.TextOffset = New System.Drawing.Point(0, 0)
        Me.Text1.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmPesquisa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(691, 420)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRegistros)
        Me.Controls.Add(Me.cmdAguarde)
        Me.Controls.Add(Me.lblSelecao)
        Me.Controls.Add(Me.Combo2)
        Me.Controls.Add(Me.Combo1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdGrid)
        Me.Controls.Add(Me.MenuStrip1)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPesquisa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pesquisar"
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cmdOK As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSelecao As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OpçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAguarde As Namtuk.MyCommandButtonNET
    Friend WithEvents txtRegistros As Namtuk.MyCommandButtonNET
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Text1 As Namtuk.MyCommandButtonNET
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuListaGrande As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MostrarTodosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComandoSQL As System.Windows.Forms.ToolStripMenuItem
End Class
