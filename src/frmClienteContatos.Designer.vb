<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClienteContatos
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
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.grdGridContatos = New System.Windows.Forms.DataGridView()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdAdicionar = New Namtuk.MyCommandButtonNET()
        Me.MyCommandButtonNET1 = New Namtuk.MyCommandButtonNET()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        CType(Me.grdGridContatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 2)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(901, 44)
        Me.lblTitulo.TabIndex = 102
        Me.lblTitulo.Text = "Contatos"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdGridContatos
        '
        Me.grdGridContatos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGridContatos.BackgroundColor = System.Drawing.Color.White
        Me.grdGridContatos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGridContatos.Location = New System.Drawing.Point(0, 95)
        Me.grdGridContatos.Name = "grdGridContatos"
        Me.grdGridContatos.Size = New System.Drawing.Size(901, 258)
        Me.grdGridContatos.TabIndex = 103
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdSalvar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSalvar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdSalvar.DropDownPicture = Nothing
        Me.cmdSalvar.DropDownWidth = CType(18, Short)
        Me.cmdSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSalvar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSalvar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSalvar.Image = My.Resources.Salvar_24
        Me.cmdSalvar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSalvar.ImageDisabled = Nothing
        Me.cmdSalvar.ImageDown = Nothing
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.No_Effect
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(65, 49)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.ShowFocus = False
        Me.cmdSalvar.Size = New System.Drawing.Size(51, 47)
        Me.cmdSalvar.TabIndex = 178
        Me.cmdSalvar.TabStop = False
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.No_Effect
        Me.cmdSalvar.TextEffectSize = 1!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdAdicionar
        '
        Me.cmdAdicionar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAdicionar.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAdicionar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAdicionar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdAdicionar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdAdicionar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdAdicionar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAdicionar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdAdicionar.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdAdicionar.Depth = CType(2, Short)
        Me.cmdAdicionar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdAdicionar.DropDownPicture = Nothing
        Me.cmdAdicionar.DropDownWidth = CType(18, Short)
        Me.cmdAdicionar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdicionar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdicionar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAdicionar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAdicionar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAdicionar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAdicionar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAdicionar.Image = My.Resources.Novo_24
        Me.cmdAdicionar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAdicionar.ImageDisabled = Nothing
        Me.cmdAdicionar.ImageDown = Nothing
        Me.cmdAdicionar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.No_Effect
        Me.cmdAdicionar.ImageFocus = Nothing
        Me.cmdAdicionar.ImageOffset = New System.Drawing.Point(0, 4)
        Me.cmdAdicionar.ImageOver = Nothing
        Me.cmdAdicionar.Location = New System.Drawing.Point(1, 49)
        Me.cmdAdicionar.Name = "cmdAdicionar"
        Me.cmdAdicionar.ShowFocus = False
        Me.cmdAdicionar.Size = New System.Drawing.Size(64, 47)
        Me.cmdAdicionar.TabIndex = 177
        Me.cmdAdicionar.TabStop = False
        Me.cmdAdicionar.Text = "Adicionar"
        Me.cmdAdicionar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.No_Effect
        Me.cmdAdicionar.TextEffectSize = 1!
        Me.cmdAdicionar.TextFadeCycle = CType(-1, Short)
        Me.cmdAdicionar.TextFadeSpeed = CType(10, Short)
        Me.cmdAdicionar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdAdicionar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAdicionar.UseVisualStyleBackColor = False
        '
        'MyCommandButtonNET1
        '
        Me.MyCommandButtonNET1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyCommandButtonNET1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.MyCommandButtonNET1.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MyCommandButtonNET1.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.MyCommandButtonNET1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MyCommandButtonNET1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.MyCommandButtonNET1.Depth = CType(2, Short)
        Me.MyCommandButtonNET1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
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
        Me.MyCommandButtonNET1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.No_Effect
        Me.MyCommandButtonNET1.ImageFocus = Nothing
        Me.MyCommandButtonNET1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.ImageOver = Nothing
        Me.MyCommandButtonNET1.Location = New System.Drawing.Point(166, 49)
        Me.MyCommandButtonNET1.Name = "MyCommandButtonNET1"
        Me.MyCommandButtonNET1.ShowFocus = False
        Me.MyCommandButtonNET1.Size = New System.Drawing.Size(735, 47)
        Me.MyCommandButtonNET1.TabIndex = 176
        Me.MyCommandButtonNET1.TabStop = False
        Me.MyCommandButtonNET1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.No_Effect
        Me.MyCommandButtonNET1.TextEffectSize = 1!
        Me.MyCommandButtonNET1.TextFadeCycle = CType(-1, Short)
        Me.MyCommandButtonNET1.TextFadeSpeed = CType(10, Short)
        Me.MyCommandButtonNET1.TextOffset = New System.Drawing.Point(0, 0)
        Me.MyCommandButtonNET1.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdSair.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdSair.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSair.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSair.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdSair.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdSair.Depth = CType(2, Short)
        Me.cmdSair.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Over
        Me.cmdSair.DropDownPicture = Nothing
        Me.cmdSair.DropDownWidth = CType(18, Short)
        Me.cmdSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdSair.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdSair.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdSair.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSair.Image = My.Resources.Fechar_24
        Me.cmdSair.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSair.ImageDisabled = Nothing
        Me.cmdSair.ImageDown = Nothing
        Me.cmdSair.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.No_Effect
        Me.cmdSair.ImageFocus = Nothing
        Me.cmdSair.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdSair.ImageOver = Nothing
        Me.cmdSair.Location = New System.Drawing.Point(116, 49)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.ShowFocus = False
        Me.cmdSair.Size = New System.Drawing.Size(51, 47)
        Me.cmdSair.TabIndex = 179
        Me.cmdSair.TabStop = False
        Me.cmdSair.Text = "Sair"
        Me.cmdSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSair.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.No_Effect
        Me.cmdSair.TextEffectSize = 1!
        Me.cmdSair.TextFadeCycle = CType(-1, Short)
        Me.cmdSair.TextFadeSpeed = CType(10, Short)
        Me.cmdSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdSair.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'frmClienteContatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(901, 353)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdAdicionar)
        Me.Controls.Add(Me.MyCommandButtonNET1)
        Me.Controls.Add(Me.grdGridContatos)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClienteContatos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contatos"
        CType(Me.grdGridContatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitulo As Label
    Friend WithEvents grdGridContatos As DataGridView
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAdicionar As Namtuk.MyCommandButtonNET
    Friend WithEvents MyCommandButtonNET1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET
End Class
