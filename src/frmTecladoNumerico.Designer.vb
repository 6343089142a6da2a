<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTecladoNumerico
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdDel = New Namtuk.MyCommandButtonNET()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTela = New ZBobb.AlphaBlendTextBox()
        Me.cmd9 = New Namtuk.MyCommandButtonNET()
        Me.cmd8 = New Namtuk.MyCommandButtonNET()
        Me.cmd7 = New Namtuk.MyCommandButtonNET()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdConfirmar = New Namtuk.MyCommandButtonNET()
        Me.cmdVirgula = New Namtuk.MyCommandButtonNET()
        Me.cmd0 = New Namtuk.MyCommandButtonNET()
        Me.cmd3 = New Namtuk.MyCommandButtonNET()
        Me.cmd2 = New Namtuk.MyCommandButtonNET()
        Me.cmd1 = New Namtuk.MyCommandButtonNET()
        Me.cmd6 = New Namtuk.MyCommandButtonNET()
        Me.cmd5 = New Namtuk.MyCommandButtonNET()
        Me.cmd4 = New Namtuk.MyCommandButtonNET()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.TimerLeitorSerial = New System.Windows.Forms.Timer(Me.components)
        Me.cmdAsterisco = New Namtuk.MyCommandButtonNET()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmdDel.BackColor = System.Drawing.Color.White
        Me.cmdDel.BackColorDisabled = System.Drawing.Color.White
        Me.cmdDel.BackColorDown = System.Drawing.Color.White
        Me.cmdDel.BackColorFocus = System.Drawing.Color.White
        Me.cmdDel.BackColorOver = System.Drawing.Color.White
        Me.cmdDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdDel.BorderColor = System.Drawing.Color.White
        Me.cmdDel.Depth = CType(2, Short)
        Me.cmdDel.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmdDel.DropDownPicture = Nothing
        Me.cmdDel.DropDownWidth = CType(18, Short)
        Me.cmdDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDel.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdDel.Image = Nothing
        Me.cmdDel.ImageDisabled = Nothing
        Me.cmdDel.ImageDown = Nothing
        Me.cmdDel.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmdDel.ImageFocus = Nothing
        Me.cmdDel.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdDel.ImageOver = Nothing
        Me.cmdDel.Location = New System.Drawing.Point(299, 102)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.ShowFocus = False
        Me.cmdDel.Size = New System.Drawing.Size(82, 55)
        Me.cmdDel.TabIndex = 138
        Me.cmdDel.TabStop = False
        Me.cmdDel.Text = "Del"
        Me.cmdDel.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmdDel.TextEffectSize = 1.0!
        Me.cmdDel.TextFadeCycle = CType(0, Short)
        Me.cmdDel.TextFadeSpeed = CType(10, Short)
        Me.cmdDel.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdDel.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.txtTela)
        Me.Panel1.Location = New System.Drawing.Point(7, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(375, 54)
        Me.Panel1.TabIndex = 137
        '
        'txtTela
        '
        Me.txtTela.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTela.BackAlpha = 0
        Me.txtTela.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTela.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTela.ForeColor = System.Drawing.Color.Black
        Me.txtTela.Location = New System.Drawing.Point(2, 3)
        Me.txtTela.MaxLength = 14
        Me.txtTela.Name = "txtTela"
        Me.txtTela.Size = New System.Drawing.Size(371, 47)
        Me.txtTela.TabIndex = 97
        Me.txtTela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmd9
        '
        Me.cmd9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd9.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd9.BackColor = System.Drawing.Color.White
        Me.cmd9.BackColorDisabled = System.Drawing.Color.White
        Me.cmd9.BackColorDown = System.Drawing.Color.White
        Me.cmd9.BackColorFocus = System.Drawing.Color.White
        Me.cmd9.BackColorOver = System.Drawing.Color.White
        Me.cmd9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd9.BorderColor = System.Drawing.Color.White
        Me.cmd9.Depth = CType(2, Short)
        Me.cmd9.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd9.DropDownPicture = Nothing
        Me.cmd9.DropDownWidth = CType(18, Short)
        Me.cmd9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd9.Image = Nothing
        Me.cmd9.ImageDisabled = Nothing
        Me.cmd9.ImageDown = Nothing
        Me.cmd9.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd9.ImageFocus = Nothing
        Me.cmd9.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd9.ImageOver = Nothing
        Me.cmd9.Location = New System.Drawing.Point(202, 102)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.ShowFocus = False
        Me.cmd9.Size = New System.Drawing.Size(94, 55)
        Me.cmd9.TabIndex = 127
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd9.TextEffectSize = 1.0!
        Me.cmd9.TextFadeCycle = CType(0, Short)
        Me.cmd9.TextFadeSpeed = CType(10, Short)
        Me.cmd9.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd9.UseVisualStyleBackColor = False
        '
        'cmd8
        '
        Me.cmd8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd8.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd8.BackColor = System.Drawing.Color.White
        Me.cmd8.BackColorDisabled = System.Drawing.Color.White
        Me.cmd8.BackColorDown = System.Drawing.Color.White
        Me.cmd8.BackColorFocus = System.Drawing.Color.White
        Me.cmd8.BackColorOver = System.Drawing.Color.White
        Me.cmd8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd8.BorderColor = System.Drawing.Color.White
        Me.cmd8.Depth = CType(2, Short)
        Me.cmd8.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd8.DropDownPicture = Nothing
        Me.cmd8.DropDownWidth = CType(18, Short)
        Me.cmd8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd8.Image = Nothing
        Me.cmd8.ImageDisabled = Nothing
        Me.cmd8.ImageDown = Nothing
        Me.cmd8.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd8.ImageFocus = Nothing
        Me.cmd8.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd8.ImageOver = Nothing
        Me.cmd8.Location = New System.Drawing.Point(105, 102)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.ShowFocus = False
        Me.cmd8.Size = New System.Drawing.Size(94, 55)
        Me.cmd8.TabIndex = 126
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd8.TextEffectSize = 1.0!
        Me.cmd8.TextFadeCycle = CType(0, Short)
        Me.cmd8.TextFadeSpeed = CType(10, Short)
        Me.cmd8.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd8.UseVisualStyleBackColor = False
        '
        'cmd7
        '
        Me.cmd7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd7.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd7.BackColor = System.Drawing.Color.White
        Me.cmd7.BackColorDisabled = System.Drawing.Color.White
        Me.cmd7.BackColorDown = System.Drawing.Color.White
        Me.cmd7.BackColorFocus = System.Drawing.Color.White
        Me.cmd7.BackColorOver = System.Drawing.Color.White
        Me.cmd7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd7.BorderColor = System.Drawing.Color.White
        Me.cmd7.Depth = CType(2, Short)
        Me.cmd7.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd7.DropDownPicture = Nothing
        Me.cmd7.DropDownWidth = CType(18, Short)
        Me.cmd7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd7.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd7.Image = Nothing
        Me.cmd7.ImageDisabled = Nothing
        Me.cmd7.ImageDown = Nothing
        Me.cmd7.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd7.ImageFocus = Nothing
        Me.cmd7.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd7.ImageOver = Nothing
        Me.cmd7.Location = New System.Drawing.Point(8, 102)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.ShowFocus = False
        Me.cmd7.Size = New System.Drawing.Size(94, 55)
        Me.cmd7.TabIndex = 125
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd7.TextEffectSize = 1.0!
        Me.cmd7.TextFadeCycle = CType(0, Short)
        Me.cmd7.TextFadeSpeed = CType(10, Short)
        Me.cmd7.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd7.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Excluir_24
        Me.PictureBox1.Location = New System.Drawing.Point(354, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 25)
        Me.PictureBox1.TabIndex = 139
        Me.PictureBox1.TabStop = False
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConfirmar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmdConfirmar.BackColor = System.Drawing.Color.White
        Me.cmdConfirmar.BackColorDisabled = System.Drawing.Color.White
        Me.cmdConfirmar.BackColorDown = System.Drawing.Color.White
        Me.cmdConfirmar.BackColorFocus = System.Drawing.Color.White
        Me.cmdConfirmar.BackColorOver = System.Drawing.Color.White
        Me.cmdConfirmar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConfirmar.BorderColor = System.Drawing.Color.White
        Me.cmdConfirmar.Depth = CType(2, Short)
        Me.cmdConfirmar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmdConfirmar.DropDownPicture = Nothing
        Me.cmdConfirmar.DropDownWidth = CType(18, Short)
        Me.cmdConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConfirmar.Image = Nothing
        Me.cmdConfirmar.ImageDisabled = Nothing
        Me.cmdConfirmar.ImageDown = Nothing
        Me.cmdConfirmar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmdConfirmar.ImageFocus = Nothing
        Me.cmdConfirmar.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.ImageOver = Nothing
        Me.cmdConfirmar.Location = New System.Drawing.Point(299, 218)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.ShowFocus = False
        Me.cmdConfirmar.Size = New System.Drawing.Size(83, 113)
        Me.cmdConfirmar.TabIndex = 148
        Me.cmdConfirmar.TabStop = False
        Me.cmdConfirmar.Text = "OK"
        Me.cmdConfirmar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmdConfirmar.TextEffectSize = 1.0!
        Me.cmdConfirmar.TextFadeCycle = CType(0, Short)
        Me.cmdConfirmar.TextFadeSpeed = CType(10, Short)
        Me.cmdConfirmar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.UseVisualStyleBackColor = False
        '
        'cmdVirgula
        '
        Me.cmdVirgula.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdVirgula.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmdVirgula.BackColor = System.Drawing.Color.White
        Me.cmdVirgula.BackColorDisabled = System.Drawing.Color.White
        Me.cmdVirgula.BackColorDown = System.Drawing.Color.White
        Me.cmdVirgula.BackColorFocus = System.Drawing.Color.White
        Me.cmdVirgula.BackColorOver = System.Drawing.Color.White
        Me.cmdVirgula.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdVirgula.BorderColor = System.Drawing.Color.White
        Me.cmdVirgula.Depth = CType(2, Short)
        Me.cmdVirgula.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmdVirgula.DropDownPicture = Nothing
        Me.cmdVirgula.DropDownWidth = CType(18, Short)
        Me.cmdVirgula.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVirgula.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdVirgula.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdVirgula.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdVirgula.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdVirgula.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdVirgula.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdVirgula.Image = Nothing
        Me.cmdVirgula.ImageDisabled = Nothing
        Me.cmdVirgula.ImageDown = Nothing
        Me.cmdVirgula.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmdVirgula.ImageFocus = Nothing
        Me.cmdVirgula.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdVirgula.ImageOver = Nothing
        Me.cmdVirgula.Location = New System.Drawing.Point(202, 276)
        Me.cmdVirgula.Name = "cmdVirgula"
        Me.cmdVirgula.ShowFocus = False
        Me.cmdVirgula.Size = New System.Drawing.Size(94, 55)
        Me.cmdVirgula.TabIndex = 147
        Me.cmdVirgula.TabStop = False
        Me.cmdVirgula.Text = ","
        Me.cmdVirgula.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmdVirgula.TextEffectSize = 1.0!
        Me.cmdVirgula.TextFadeCycle = CType(0, Short)
        Me.cmdVirgula.TextFadeSpeed = CType(10, Short)
        Me.cmdVirgula.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdVirgula.UseVisualStyleBackColor = False
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd0.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd0.BackColor = System.Drawing.Color.White
        Me.cmd0.BackColorDisabled = System.Drawing.Color.White
        Me.cmd0.BackColorDown = System.Drawing.Color.White
        Me.cmd0.BackColorFocus = System.Drawing.Color.White
        Me.cmd0.BackColorOver = System.Drawing.Color.White
        Me.cmd0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd0.BorderColor = System.Drawing.Color.White
        Me.cmd0.Depth = CType(2, Short)
        Me.cmd0.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd0.DropDownPicture = Nothing
        Me.cmd0.DropDownWidth = CType(18, Short)
        Me.cmd0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd0.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd0.Image = Nothing
        Me.cmd0.ImageDisabled = Nothing
        Me.cmd0.ImageDown = Nothing
        Me.cmd0.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd0.ImageFocus = Nothing
        Me.cmd0.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd0.ImageOver = Nothing
        Me.cmd0.Location = New System.Drawing.Point(8, 276)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.ShowFocus = False
        Me.cmd0.Size = New System.Drawing.Size(191, 55)
        Me.cmd0.TabIndex = 146
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd0.TextEffectSize = 1.0!
        Me.cmd0.TextFadeCycle = CType(0, Short)
        Me.cmd0.TextFadeSpeed = CType(10, Short)
        Me.cmd0.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd3.BackColor = System.Drawing.Color.White
        Me.cmd3.BackColorDisabled = System.Drawing.Color.White
        Me.cmd3.BackColorDown = System.Drawing.Color.White
        Me.cmd3.BackColorFocus = System.Drawing.Color.White
        Me.cmd3.BackColorOver = System.Drawing.Color.White
        Me.cmd3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd3.BorderColor = System.Drawing.Color.White
        Me.cmd3.Depth = CType(2, Short)
        Me.cmd3.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd3.DropDownPicture = Nothing
        Me.cmd3.DropDownWidth = CType(18, Short)
        Me.cmd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd3.Image = Nothing
        Me.cmd3.ImageDisabled = Nothing
        Me.cmd3.ImageDown = Nothing
        Me.cmd3.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd3.ImageFocus = Nothing
        Me.cmd3.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd3.ImageOver = Nothing
        Me.cmd3.Location = New System.Drawing.Point(202, 218)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.ShowFocus = False
        Me.cmd3.Size = New System.Drawing.Size(94, 55)
        Me.cmd3.TabIndex = 145
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd3.TextEffectSize = 1.0!
        Me.cmd3.TextFadeCycle = CType(0, Short)
        Me.cmd3.TextFadeSpeed = CType(10, Short)
        Me.cmd3.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd3.UseVisualStyleBackColor = False
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd2.BackColor = System.Drawing.Color.White
        Me.cmd2.BackColorDisabled = System.Drawing.Color.White
        Me.cmd2.BackColorDown = System.Drawing.Color.White
        Me.cmd2.BackColorFocus = System.Drawing.Color.White
        Me.cmd2.BackColorOver = System.Drawing.Color.White
        Me.cmd2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd2.BorderColor = System.Drawing.Color.White
        Me.cmd2.Depth = CType(2, Short)
        Me.cmd2.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd2.DropDownPicture = Nothing
        Me.cmd2.DropDownWidth = CType(18, Short)
        Me.cmd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd2.Image = Nothing
        Me.cmd2.ImageDisabled = Nothing
        Me.cmd2.ImageDown = Nothing
        Me.cmd2.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd2.ImageFocus = Nothing
        Me.cmd2.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd2.ImageOver = Nothing
        Me.cmd2.Location = New System.Drawing.Point(105, 218)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.ShowFocus = False
        Me.cmd2.Size = New System.Drawing.Size(94, 55)
        Me.cmd2.TabIndex = 144
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd2.TextEffectSize = 1.0!
        Me.cmd2.TextFadeCycle = CType(0, Short)
        Me.cmd2.TextFadeSpeed = CType(10, Short)
        Me.cmd2.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd2.UseVisualStyleBackColor = False
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd1.BackColor = System.Drawing.Color.White
        Me.cmd1.BackColorDisabled = System.Drawing.Color.White
        Me.cmd1.BackColorDown = System.Drawing.Color.White
        Me.cmd1.BackColorFocus = System.Drawing.Color.White
        Me.cmd1.BackColorOver = System.Drawing.Color.White
        Me.cmd1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd1.BorderColor = System.Drawing.Color.White
        Me.cmd1.Depth = CType(2, Short)
        Me.cmd1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd1.DropDownPicture = Nothing
        Me.cmd1.DropDownWidth = CType(18, Short)
        Me.cmd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd1.Image = Nothing
        Me.cmd1.ImageDisabled = Nothing
        Me.cmd1.ImageDown = Nothing
        Me.cmd1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd1.ImageFocus = Nothing
        Me.cmd1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd1.ImageOver = Nothing
        Me.cmd1.Location = New System.Drawing.Point(8, 218)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.ShowFocus = False
        Me.cmd1.Size = New System.Drawing.Size(94, 55)
        Me.cmd1.TabIndex = 143
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd1.TextEffectSize = 1.0!
        Me.cmd1.TextFadeCycle = CType(0, Short)
        Me.cmd1.TextFadeSpeed = CType(10, Short)
        Me.cmd1.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd1.UseVisualStyleBackColor = False
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd6.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd6.BackColor = System.Drawing.Color.White
        Me.cmd6.BackColorDisabled = System.Drawing.Color.White
        Me.cmd6.BackColorDown = System.Drawing.Color.White
        Me.cmd6.BackColorFocus = System.Drawing.Color.White
        Me.cmd6.BackColorOver = System.Drawing.Color.White
        Me.cmd6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd6.BorderColor = System.Drawing.Color.White
        Me.cmd6.Depth = CType(2, Short)
        Me.cmd6.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd6.DropDownPicture = Nothing
        Me.cmd6.DropDownWidth = CType(18, Short)
        Me.cmd6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd6.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd6.Image = Nothing
        Me.cmd6.ImageDisabled = Nothing
        Me.cmd6.ImageDown = Nothing
        Me.cmd6.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd6.ImageFocus = Nothing
        Me.cmd6.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd6.ImageOver = Nothing
        Me.cmd6.Location = New System.Drawing.Point(202, 160)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.ShowFocus = False
        Me.cmd6.Size = New System.Drawing.Size(94, 55)
        Me.cmd6.TabIndex = 142
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd6.TextEffectSize = 1.0!
        Me.cmd6.TextFadeCycle = CType(0, Short)
        Me.cmd6.TextFadeSpeed = CType(10, Short)
        Me.cmd6.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd6.UseVisualStyleBackColor = False
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd5.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd5.BackColor = System.Drawing.Color.White
        Me.cmd5.BackColorDisabled = System.Drawing.Color.White
        Me.cmd5.BackColorDown = System.Drawing.Color.White
        Me.cmd5.BackColorFocus = System.Drawing.Color.White
        Me.cmd5.BackColorOver = System.Drawing.Color.White
        Me.cmd5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd5.BorderColor = System.Drawing.Color.White
        Me.cmd5.Depth = CType(2, Short)
        Me.cmd5.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd5.DropDownPicture = Nothing
        Me.cmd5.DropDownWidth = CType(18, Short)
        Me.cmd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd5.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd5.Image = Nothing
        Me.cmd5.ImageDisabled = Nothing
        Me.cmd5.ImageDown = Nothing
        Me.cmd5.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd5.ImageFocus = Nothing
        Me.cmd5.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd5.ImageOver = Nothing
        Me.cmd5.Location = New System.Drawing.Point(105, 160)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.ShowFocus = False
        Me.cmd5.Size = New System.Drawing.Size(94, 55)
        Me.cmd5.TabIndex = 141
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd5.TextEffectSize = 1.0!
        Me.cmd5.TextFadeCycle = CType(0, Short)
        Me.cmd5.TextFadeSpeed = CType(10, Short)
        Me.cmd5.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd5.UseVisualStyleBackColor = False
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd4.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmd4.BackColor = System.Drawing.Color.White
        Me.cmd4.BackColorDisabled = System.Drawing.Color.White
        Me.cmd4.BackColorDown = System.Drawing.Color.White
        Me.cmd4.BackColorFocus = System.Drawing.Color.White
        Me.cmd4.BackColorOver = System.Drawing.Color.White
        Me.cmd4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd4.BorderColor = System.Drawing.Color.White
        Me.cmd4.Depth = CType(2, Short)
        Me.cmd4.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmd4.DropDownPicture = Nothing
        Me.cmd4.DropDownWidth = CType(18, Short)
        Me.cmd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd4.Image = Nothing
        Me.cmd4.ImageDisabled = Nothing
        Me.cmd4.ImageDown = Nothing
        Me.cmd4.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmd4.ImageFocus = Nothing
        Me.cmd4.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd4.ImageOver = Nothing
        Me.cmd4.Location = New System.Drawing.Point(8, 160)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.ShowFocus = False
        Me.cmd4.Size = New System.Drawing.Size(94, 55)
        Me.cmd4.TabIndex = 140
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmd4.TextEffectSize = 1.0!
        Me.cmd4.TextFadeCycle = CType(0, Short)
        Me.cmd4.TextFadeSpeed = CType(10, Short)
        Me.cmd4.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd4.UseVisualStyleBackColor = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(12, 4)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(336, 30)
        Me.lblTitulo.TabIndex = 149
        Me.lblTitulo.Text = "Titulo"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerLeitorSerial
        '
        '
        'cmdAsterisco
        '
        Me.cmdAsterisco.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAsterisco.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.eFlat
        Me.cmdAsterisco.BackColor = System.Drawing.Color.White
        Me.cmdAsterisco.BackColorDisabled = System.Drawing.Color.White
        Me.cmdAsterisco.BackColorDown = System.Drawing.Color.White
        Me.cmdAsterisco.BackColorFocus = System.Drawing.Color.White
        Me.cmdAsterisco.BackColorOver = System.Drawing.Color.White
        Me.cmdAsterisco.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAsterisco.BorderColor = System.Drawing.Color.White
        Me.cmdAsterisco.Depth = CType(2, Short)
        Me.cmdAsterisco.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.eDepthMouseDown
        Me.cmdAsterisco.DropDownPicture = Nothing
        Me.cmdAsterisco.DropDownWidth = CType(18, Short)
        Me.cmdAsterisco.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAsterisco.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAsterisco.ForeColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAsterisco.ForeColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAsterisco.ForeColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAsterisco.ForeColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAsterisco.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAsterisco.Image = Nothing
        Me.cmdAsterisco.ImageDisabled = Nothing
        Me.cmdAsterisco.ImageDown = Nothing
        Me.cmdAsterisco.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.eEffectNone
        Me.cmdAsterisco.ImageFocus = Nothing
        Me.cmdAsterisco.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAsterisco.ImageOver = Nothing
        Me.cmdAsterisco.Location = New System.Drawing.Point(299, 160)
        Me.cmdAsterisco.Name = "cmdAsterisco"
        Me.cmdAsterisco.ShowFocus = False
        Me.cmdAsterisco.Size = New System.Drawing.Size(82, 55)
        Me.cmdAsterisco.TabIndex = 150
        Me.cmdAsterisco.TabStop = False
        Me.cmdAsterisco.Text = "*"
        Me.cmdAsterisco.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.eEffectNone
        Me.cmdAsterisco.TextEffectSize = 1.0!
        Me.cmdAsterisco.TextFadeCycle = CType(0, Short)
        Me.cmdAsterisco.TextFadeSpeed = CType(10, Short)
        Me.cmdAsterisco.TextOffset = New System.Drawing.Point(0, 3)
        Me.cmdAsterisco.UseVisualStyleBackColor = False
        '
        'frmTecladoNumerico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(388, 349)
        Me.Controls.Add(Me.cmdAsterisco)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.cmdConfirmar)
        Me.Controls.Add(Me.cmdVirgula)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmd9)
        Me.Controls.Add(Me.cmd8)
        Me.Controls.Add(Me.cmd7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTecladoNumerico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTecladoNumerico"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdDel As Namtuk.MyCommandButtonNET
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtTela As ZBobb.AlphaBlendTextBox
    Friend WithEvents cmd9 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd8 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd7 As Namtuk.MyCommandButtonNET
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdVirgula As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd0 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd3 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd6 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd5 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd4 As Namtuk.MyCommandButtonNET
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents TimerLeitorSerial As Timer
    Friend WithEvents cmdAsterisco As Namtuk.MyCommandButtonNET
End Class
