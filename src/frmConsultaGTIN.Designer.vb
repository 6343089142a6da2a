<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaGTIN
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdConsultasDoDia = New Namtuk.MyCommandButtonNET()
        Me.cmdConsultarGTIN = New Namtuk.MyCommandButtonNET()
        Me.cmdConsultarGTINNota = New Namtuk.MyCommandButtonNET()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.chkConsultarGTINIgnorarNFe = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdConsultasDoDia
        '
        Me.cmdConsultasDoDia.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.NET
        Me.cmdConsultasDoDia.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultasDoDia.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultasDoDia.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdConsultasDoDia.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultasDoDia.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdConsultasDoDia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConsultasDoDia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdConsultasDoDia.BorderDrawEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOver
        Me.cmdConsultasDoDia.Depth = CType(2, Short)
        Me.cmdConsultasDoDia.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOver
        Me.cmdConsultasDoDia.DropDownPicture = Nothing
        Me.cmdConsultasDoDia.DropDownWidth = CType(18, Short)
        Me.cmdConsultasDoDia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsultasDoDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConsultasDoDia.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdConsultasDoDia.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdConsultasDoDia.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdConsultasDoDia.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdConsultasDoDia.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConsultasDoDia.Image = Nothing
        Me.cmdConsultasDoDia.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdConsultasDoDia.ImageDisabled = Nothing
        Me.cmdConsultasDoDia.ImageDown = Nothing
        Me.cmdConsultasDoDia.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdConsultasDoDia.ImageFocus = Nothing
        Me.cmdConsultasDoDia.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdConsultasDoDia.ImageOver = Nothing
        Me.cmdConsultasDoDia.Location = New System.Drawing.Point(71, 0)
        Me.cmdConsultasDoDia.Name = "cmdConsultasDoDia"
        Me.cmdConsultasDoDia.ShowFocus = False
        Me.cmdConsultasDoDia.Size = New System.Drawing.Size(68, 44)
        Me.cmdConsultasDoDia.TabIndex = 178
        Me.cmdConsultasDoDia.TabStop = False
        Me.cmdConsultasDoDia.Text = "Consultas do dia"
        Me.cmdConsultasDoDia.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdConsultasDoDia.TextEffectSize = 1.0!
        Me.cmdConsultasDoDia.TextFadeCycle = CType(-1, Short)
        Me.cmdConsultasDoDia.TextFadeSpeed = CType(10, Short)
        Me.cmdConsultasDoDia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdConsultasDoDia.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConsultasDoDia.UseVisualStyleBackColor = False
        '
        'cmdConsultarGTIN
        '
        Me.cmdConsultarGTIN.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.NET
        Me.cmdConsultarGTIN.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTIN.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTIN.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdConsultarGTIN.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTIN.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdConsultarGTIN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConsultarGTIN.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdConsultarGTIN.Depth = CType(2, Short)
        Me.cmdConsultarGTIN.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOver
        Me.cmdConsultarGTIN.DropDownPicture = Nothing
        Me.cmdConsultarGTIN.DropDownWidth = CType(18, Short)
        Me.cmdConsultarGTIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsultarGTIN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTIN.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdConsultarGTIN.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTIN.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTIN.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdConsultarGTIN.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConsultarGTIN.Image = Nothing
        Me.cmdConsultarGTIN.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdConsultarGTIN.ImageDisabled = Nothing
        Me.cmdConsultarGTIN.ImageDown = Nothing
        Me.cmdConsultarGTIN.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdConsultarGTIN.ImageFocus = Nothing
        Me.cmdConsultarGTIN.ImageOffset = New System.Drawing.Point(0, 3)
        Me.cmdConsultarGTIN.ImageOver = Nothing
        Me.cmdConsultarGTIN.Location = New System.Drawing.Point(0, 0)
        Me.cmdConsultarGTIN.Name = "cmdConsultarGTIN"
        Me.cmdConsultarGTIN.ShowFocus = False
        Me.cmdConsultarGTIN.Size = New System.Drawing.Size(72, 44)
        Me.cmdConsultarGTIN.TabIndex = 177
        Me.cmdConsultarGTIN.TabStop = False
        Me.cmdConsultarGTIN.Text = "Consultar GTIN"
        Me.cmdConsultarGTIN.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdConsultarGTIN.TextEffectSize = 1.0!
        Me.cmdConsultarGTIN.TextFadeCycle = CType(-1, Short)
        Me.cmdConsultarGTIN.TextFadeSpeed = CType(10, Short)
        Me.cmdConsultarGTIN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdConsultarGTIN.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConsultarGTIN.UseVisualStyleBackColor = False
        '
        'cmdConsultarGTINNota
        '
        Me.cmdConsultarGTINNota.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConsultarGTINNota.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.NET
        Me.cmdConsultarGTINNota.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTINNota.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTINNota.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.cmdConsultarGTINNota.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdConsultarGTINNota.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.cmdConsultarGTINNota.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConsultarGTINNota.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.cmdConsultarGTINNota.Depth = CType(2, Short)
        Me.cmdConsultarGTINNota.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOver
        Me.cmdConsultarGTINNota.DropDownPicture = Nothing
        Me.cmdConsultarGTINNota.DropDownWidth = CType(18, Short)
        Me.cmdConsultarGTINNota.Enabled = False
        Me.cmdConsultarGTINNota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsultarGTINNota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTINNota.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdConsultarGTINNota.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTINNota.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdConsultarGTINNota.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdConsultarGTINNota.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConsultarGTINNota.Image = Nothing
        Me.cmdConsultarGTINNota.ImageDisabled = Nothing
        Me.cmdConsultarGTINNota.ImageDown = Nothing
        Me.cmdConsultarGTINNota.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdConsultarGTINNota.ImageFocus = Nothing
        Me.cmdConsultarGTINNota.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdConsultarGTINNota.ImageOver = Nothing
        Me.cmdConsultarGTINNota.Location = New System.Drawing.Point(138, 0)
        Me.cmdConsultarGTINNota.Name = "cmdConsultarGTINNota"
        Me.cmdConsultarGTINNota.ShowFocus = False
        Me.cmdConsultarGTINNota.Size = New System.Drawing.Size(662, 44)
        Me.cmdConsultarGTINNota.TabIndex = 175
        Me.cmdConsultarGTINNota.TabStop = False
        Me.cmdConsultarGTINNota.Text = "Consultar GTIN da Nota "
        Me.cmdConsultarGTINNota.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConsultarGTINNota.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdConsultarGTINNota.TextEffectSize = 1.0!
        Me.cmdConsultarGTINNota.TextFadeCycle = CType(-1, Short)
        Me.cmdConsultarGTINNota.TextFadeSpeed = CType(10, Short)
        Me.cmdConsultarGTINNota.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConsultarGTINNota.UseVisualStyleBackColor = False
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
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Location = New System.Drawing.Point(0, 43)
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Size = New System.Drawing.Size(800, 386)
        Me.grd.TabIndex = 176
        Me.grd.TabStop = False
        '
        'chkConsultarGTINIgnorarNFe
        '
        Me.chkConsultarGTINIgnorarNFe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkConsultarGTINIgnorarNFe.AutoSize = True
        Me.chkConsultarGTINIgnorarNFe.Location = New System.Drawing.Point(557, 432)
        Me.chkConsultarGTINIgnorarNFe.Name = "chkConsultarGTINIgnorarNFe"
        Me.chkConsultarGTINIgnorarNFe.Size = New System.Drawing.Size(243, 17)
        Me.chkConsultarGTINIgnorarNFe.TabIndex = 179
        Me.chkConsultarGTINIgnorarNFe.Text = "Consultar GTIN marcado para ignorar na NF-e"
        Me.chkConsultarGTINIgnorarNFe.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 434)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(476, 13)
        Me.Label1.TabIndex = 180
        Me.Label1.Text = "Duplo clique no registro com diferença para alterar no cadastro do produto (Neces" &
    "sário gerar carga)"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5000
        '
        'frmConsultaGTIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkConsultarGTINIgnorarNFe)
        Me.Controls.Add(Me.cmdConsultasDoDia)
        Me.Controls.Add(Me.cmdConsultarGTIN)
        Me.Controls.Add(Me.cmdConsultarGTINNota)
        Me.Controls.Add(Me.grd)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmConsultaGTIN"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta GTIN no SEFAZ"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdConsultasDoDia As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConsultarGTIN As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConsultarGTINNota As Namtuk.MyCommandButtonNET
    Friend WithEvents grd As DataGridView
    Friend WithEvents chkConsultarGTINIgnorarNFe As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Timer1 As Timer
End Class
