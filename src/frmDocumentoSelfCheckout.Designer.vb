Partial Class frmDocumentoSelfCheckout
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.pnTeclado = New System.Windows.Forms.Panel()
        Me.cmd0 = New Namtuk.MyCommandButtonNET()
        Me.cmd3 = New Namtuk.MyCommandButtonNET()
        Me.cmd2 = New Namtuk.MyCommandButtonNET()
        Me.cmd1 = New Namtuk.MyCommandButtonNET()
        Me.cmd6 = New Namtuk.MyCommandButtonNET()
        Me.cmd5 = New Namtuk.MyCommandButtonNET()
        Me.cmd4 = New Namtuk.MyCommandButtonNET()
        Me.cmdDel = New Namtuk.MyCommandButtonNET()
        Me.cmd9 = New Namtuk.MyCommandButtonNET()
        Me.cmd8 = New Namtuk.MyCommandButtonNET()
        Me.cmd7 = New Namtuk.MyCommandButtonNET()
        Me.lblPergunta = New System.Windows.Forms.Label()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        Me.pnTecladoAlfa = New System.Windows.Forms.Panel()
        Me.cmdAlfaDEL = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaM = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaN = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaB = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaV = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaC = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaX = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaZ = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaL = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaK = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaJ = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaH = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaG = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaF = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaD = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaS = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaA = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaP = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaO = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaI = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaU = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaY = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaT = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaR = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaE = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaW = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfaQ = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa0 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa9 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa8 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa7 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa6 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa5 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa4 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa3 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa2 = New Namtuk.MyCommandButtonNET()
        Me.cmdAlfa1 = New Namtuk.MyCommandButtonNET()
        Me.txtDocumento = New System.Windows.Forms.MaskedTextBox()
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.cmdConfirmar = New Namtuk.MyCommandButtonNET()
        Me.cmdSim = New Namtuk.MyCommandButtonNET()
        Me.cmdNao = New Namtuk.MyCommandButtonNET()
        Me.pnRodaPe = New System.Windows.Forms.Panel()
        Me.cmdTrocaTeclado = New Namtuk.MyCommandButtonNET()
        Me.pnTeclado.SuspendLayout()
        Me.pnTecladoAlfa.SuspendLayout()
        Me.pnRodaPe.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.Location = New System.Drawing.Point(0, 75)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(1044, 112)
        Me.lblMensagem.TabIndex = 90
        Me.lblMensagem.Text = "Deseja informar o seu CPF ou CNPJ no clube de promoções?"
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensagem.Visible = False
        '
        'pnTeclado
        '
        Me.pnTeclado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnTeclado.Controls.Add(Me.cmd0)
        Me.pnTeclado.Controls.Add(Me.cmd3)
        Me.pnTeclado.Controls.Add(Me.cmd2)
        Me.pnTeclado.Controls.Add(Me.cmd1)
        Me.pnTeclado.Controls.Add(Me.cmd6)
        Me.pnTeclado.Controls.Add(Me.cmd5)
        Me.pnTeclado.Controls.Add(Me.cmd4)
        Me.pnTeclado.Controls.Add(Me.cmdDel)
        Me.pnTeclado.Controls.Add(Me.cmd9)
        Me.pnTeclado.Controls.Add(Me.cmd8)
        Me.pnTeclado.Controls.Add(Me.cmd7)
        Me.pnTeclado.Location = New System.Drawing.Point(290, 300)
        Me.pnTeclado.Name = "pnTeclado"
        Me.pnTeclado.Size = New System.Drawing.Size(475, 360)
        Me.pnTeclado.TabIndex = 88
        Me.pnTeclado.Visible = False
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd0.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd0.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd0.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd0.Depth = CType(2, Short)
        Me.cmd0.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd0.DropDownPicture = Nothing
        Me.cmd0.DropDownWidth = CType(18, Short)
        Me.cmd0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd0.ForeColor = System.Drawing.Color.White
        Me.cmd0.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd0.ForeColorDown = System.Drawing.Color.White
        Me.cmd0.ForeColorFocus = System.Drawing.Color.White
        Me.cmd0.ForeColorOver = System.Drawing.Color.White
        Me.cmd0.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd0.Image = Nothing
        Me.cmd0.ImageDisabled = Nothing
        Me.cmd0.ImageDown = Nothing
        Me.cmd0.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd0.ImageFocus = Nothing
        Me.cmd0.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd0.ImageOver = Nothing
        Me.cmd0.Location = New System.Drawing.Point(3, 213)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.ShowFocus = False
        Me.cmd0.Size = New System.Drawing.Size(381, 65)
        Me.cmd0.TabIndex = 159
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd0.TextEffectSize = 1.0!
        Me.cmd0.TextFadeCycle = CType(0, Short)
        Me.cmd0.TextFadeSpeed = CType(10, Short)
        Me.cmd0.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd3.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd3.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd3.Depth = CType(2, Short)
        Me.cmd3.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd3.DropDownPicture = Nothing
        Me.cmd3.DropDownWidth = CType(18, Short)
        Me.cmd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3.ForeColor = System.Drawing.Color.White
        Me.cmd3.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd3.ForeColorDown = System.Drawing.Color.White
        Me.cmd3.ForeColorFocus = System.Drawing.Color.White
        Me.cmd3.ForeColorOver = System.Drawing.Color.White
        Me.cmd3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd3.Image = Nothing
        Me.cmd3.ImageDisabled = Nothing
        Me.cmd3.ImageDown = Nothing
        Me.cmd3.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd3.ImageFocus = Nothing
        Me.cmd3.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd3.ImageOver = Nothing
        Me.cmd3.Location = New System.Drawing.Point(320, 144)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.ShowFocus = False
        Me.cmd3.Size = New System.Drawing.Size(152, 63)
        Me.cmd3.TabIndex = 158
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd3.TextEffectSize = 1.0!
        Me.cmd3.TextFadeCycle = CType(0, Short)
        Me.cmd3.TextFadeSpeed = CType(10, Short)
        Me.cmd3.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd3.UseVisualStyleBackColor = False
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd2.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd2.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd2.Depth = CType(2, Short)
        Me.cmd2.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd2.DropDownPicture = Nothing
        Me.cmd2.DropDownWidth = CType(18, Short)
        Me.cmd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2.ForeColor = System.Drawing.Color.White
        Me.cmd2.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd2.ForeColorDown = System.Drawing.Color.White
        Me.cmd2.ForeColorFocus = System.Drawing.Color.White
        Me.cmd2.ForeColorOver = System.Drawing.Color.White
        Me.cmd2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd2.Image = Nothing
        Me.cmd2.ImageDisabled = Nothing
        Me.cmd2.ImageDown = Nothing
        Me.cmd2.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd2.ImageFocus = Nothing
        Me.cmd2.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd2.ImageOver = Nothing
        Me.cmd2.Location = New System.Drawing.Point(161, 144)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.ShowFocus = False
        Me.cmd2.Size = New System.Drawing.Size(152, 63)
        Me.cmd2.TabIndex = 157
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd2.TextEffectSize = 1.0!
        Me.cmd2.TextFadeCycle = CType(0, Short)
        Me.cmd2.TextFadeSpeed = CType(10, Short)
        Me.cmd2.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd2.UseVisualStyleBackColor = False
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd1.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd1.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd1.Depth = CType(2, Short)
        Me.cmd1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd1.DropDownPicture = Nothing
        Me.cmd1.DropDownWidth = CType(18, Short)
        Me.cmd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1.ForeColor = System.Drawing.Color.White
        Me.cmd1.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd1.ForeColorDown = System.Drawing.Color.White
        Me.cmd1.ForeColorFocus = System.Drawing.Color.White
        Me.cmd1.ForeColorOver = System.Drawing.Color.White
        Me.cmd1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd1.Image = Nothing
        Me.cmd1.ImageDisabled = Nothing
        Me.cmd1.ImageDown = Nothing
        Me.cmd1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd1.ImageFocus = Nothing
        Me.cmd1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd1.ImageOver = Nothing
        Me.cmd1.Location = New System.Drawing.Point(3, 144)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.ShowFocus = False
        Me.cmd1.Size = New System.Drawing.Size(152, 63)
        Me.cmd1.TabIndex = 156
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd1.TextEffectSize = 1.0!
        Me.cmd1.TextFadeCycle = CType(0, Short)
        Me.cmd1.TextFadeSpeed = CType(10, Short)
        Me.cmd1.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd1.UseVisualStyleBackColor = False
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd6.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd6.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd6.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd6.Depth = CType(2, Short)
        Me.cmd6.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd6.DropDownPicture = Nothing
        Me.cmd6.DropDownWidth = CType(18, Short)
        Me.cmd6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd6.ForeColor = System.Drawing.Color.White
        Me.cmd6.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd6.ForeColorDown = System.Drawing.Color.White
        Me.cmd6.ForeColorFocus = System.Drawing.Color.White
        Me.cmd6.ForeColorOver = System.Drawing.Color.White
        Me.cmd6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd6.Image = Nothing
        Me.cmd6.ImageDisabled = Nothing
        Me.cmd6.ImageDown = Nothing
        Me.cmd6.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd6.ImageFocus = Nothing
        Me.cmd6.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd6.ImageOver = Nothing
        Me.cmd6.Location = New System.Drawing.Point(320, 75)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.ShowFocus = False
        Me.cmd6.Size = New System.Drawing.Size(152, 63)
        Me.cmd6.TabIndex = 155
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd6.TextEffectSize = 1.0!
        Me.cmd6.TextFadeCycle = CType(0, Short)
        Me.cmd6.TextFadeSpeed = CType(10, Short)
        Me.cmd6.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd6.UseVisualStyleBackColor = False
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd5.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd5.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd5.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd5.Depth = CType(2, Short)
        Me.cmd5.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd5.DropDownPicture = Nothing
        Me.cmd5.DropDownWidth = CType(18, Short)
        Me.cmd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd5.ForeColor = System.Drawing.Color.White
        Me.cmd5.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd5.ForeColorDown = System.Drawing.Color.White
        Me.cmd5.ForeColorFocus = System.Drawing.Color.White
        Me.cmd5.ForeColorOver = System.Drawing.Color.White
        Me.cmd5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd5.Image = Nothing
        Me.cmd5.ImageDisabled = Nothing
        Me.cmd5.ImageDown = Nothing
        Me.cmd5.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd5.ImageFocus = Nothing
        Me.cmd5.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd5.ImageOver = Nothing
        Me.cmd5.Location = New System.Drawing.Point(161, 75)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.ShowFocus = False
        Me.cmd5.Size = New System.Drawing.Size(152, 63)
        Me.cmd5.TabIndex = 154
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd5.TextEffectSize = 1.0!
        Me.cmd5.TextFadeCycle = CType(0, Short)
        Me.cmd5.TextFadeSpeed = CType(10, Short)
        Me.cmd5.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd5.UseVisualStyleBackColor = False
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd4.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd4.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd4.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd4.Depth = CType(2, Short)
        Me.cmd4.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd4.DropDownPicture = Nothing
        Me.cmd4.DropDownWidth = CType(18, Short)
        Me.cmd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4.ForeColor = System.Drawing.Color.White
        Me.cmd4.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd4.ForeColorDown = System.Drawing.Color.White
        Me.cmd4.ForeColorFocus = System.Drawing.Color.White
        Me.cmd4.ForeColorOver = System.Drawing.Color.White
        Me.cmd4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd4.Image = Nothing
        Me.cmd4.ImageDisabled = Nothing
        Me.cmd4.ImageDown = Nothing
        Me.cmd4.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd4.ImageFocus = Nothing
        Me.cmd4.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd4.ImageOver = Nothing
        Me.cmd4.Location = New System.Drawing.Point(3, 75)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.ShowFocus = False
        Me.cmd4.Size = New System.Drawing.Size(152, 63)
        Me.cmd4.TabIndex = 153
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd4.TextEffectSize = 1.0!
        Me.cmd4.TextFadeCycle = CType(0, Short)
        Me.cmd4.TextFadeSpeed = CType(10, Short)
        Me.cmd4.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd4.UseVisualStyleBackColor = False
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdDel.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdDel.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdDel.Depth = CType(2, Short)
        Me.cmdDel.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdDel.DropDownPicture = Nothing
        Me.cmdDel.DropDownWidth = CType(18, Short)
        Me.cmdDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDel.ForeColor = System.Drawing.Color.White
        Me.cmdDel.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdDel.ForeColorDown = System.Drawing.Color.White
        Me.cmdDel.ForeColorFocus = System.Drawing.Color.White
        Me.cmdDel.ForeColorOver = System.Drawing.Color.White
        Me.cmdDel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdDel.Image = Nothing
        Me.cmdDel.ImageDisabled = Nothing
        Me.cmdDel.ImageDown = Nothing
        Me.cmdDel.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdDel.ImageFocus = Nothing
        Me.cmdDel.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdDel.ImageOver = Nothing
        Me.cmdDel.Location = New System.Drawing.Point(390, 213)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.ShowFocus = False
        Me.cmdDel.Size = New System.Drawing.Size(82, 65)
        Me.cmdDel.TabIndex = 152
        Me.cmdDel.TabStop = False
        Me.cmdDel.Text = "Del"
        Me.cmdDel.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdDel.TextEffectSize = 1.0!
        Me.cmdDel.TextFadeCycle = CType(0, Short)
        Me.cmdDel.TextFadeSpeed = CType(10, Short)
        Me.cmdDel.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdDel.UseVisualStyleBackColor = False
        '
        'cmd9
        '
        Me.cmd9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd9.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd9.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd9.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd9.Depth = CType(2, Short)
        Me.cmd9.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd9.DropDownPicture = Nothing
        Me.cmd9.DropDownWidth = CType(18, Short)
        Me.cmd9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9.ForeColor = System.Drawing.Color.White
        Me.cmd9.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd9.ForeColorDown = System.Drawing.Color.White
        Me.cmd9.ForeColorFocus = System.Drawing.Color.White
        Me.cmd9.ForeColorOver = System.Drawing.Color.White
        Me.cmd9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd9.Image = Nothing
        Me.cmd9.ImageDisabled = Nothing
        Me.cmd9.ImageDown = Nothing
        Me.cmd9.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd9.ImageFocus = Nothing
        Me.cmd9.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd9.ImageOver = Nothing
        Me.cmd9.Location = New System.Drawing.Point(319, 6)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.ShowFocus = False
        Me.cmd9.Size = New System.Drawing.Size(152, 63)
        Me.cmd9.TabIndex = 151
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd9.TextEffectSize = 1.0!
        Me.cmd9.TextFadeCycle = CType(0, Short)
        Me.cmd9.TextFadeSpeed = CType(10, Short)
        Me.cmd9.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd9.UseVisualStyleBackColor = False
        '
        'cmd8
        '
        Me.cmd8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd8.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd8.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd8.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd8.Depth = CType(2, Short)
        Me.cmd8.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd8.DropDownPicture = Nothing
        Me.cmd8.DropDownWidth = CType(18, Short)
        Me.cmd8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8.ForeColor = System.Drawing.Color.White
        Me.cmd8.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd8.ForeColorDown = System.Drawing.Color.White
        Me.cmd8.ForeColorFocus = System.Drawing.Color.White
        Me.cmd8.ForeColorOver = System.Drawing.Color.White
        Me.cmd8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd8.Image = Nothing
        Me.cmd8.ImageDisabled = Nothing
        Me.cmd8.ImageDown = Nothing
        Me.cmd8.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd8.ImageFocus = Nothing
        Me.cmd8.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd8.ImageOver = Nothing
        Me.cmd8.Location = New System.Drawing.Point(161, 6)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.ShowFocus = False
        Me.cmd8.Size = New System.Drawing.Size(152, 63)
        Me.cmd8.TabIndex = 150
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd8.TextEffectSize = 1.0!
        Me.cmd8.TextFadeCycle = CType(0, Short)
        Me.cmd8.TextFadeSpeed = CType(10, Short)
        Me.cmd8.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd8.UseVisualStyleBackColor = False
        '
        'cmd7
        '
        Me.cmd7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd7.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmd7.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmd7.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmd7.Depth = CType(2, Short)
        Me.cmd7.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmd7.DropDownPicture = Nothing
        Me.cmd7.DropDownWidth = CType(18, Short)
        Me.cmd7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd7.ForeColor = System.Drawing.Color.White
        Me.cmd7.ForeColorDisabled = System.Drawing.Color.White
        Me.cmd7.ForeColorDown = System.Drawing.Color.White
        Me.cmd7.ForeColorFocus = System.Drawing.Color.White
        Me.cmd7.ForeColorOver = System.Drawing.Color.White
        Me.cmd7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmd7.Image = Nothing
        Me.cmd7.ImageDisabled = Nothing
        Me.cmd7.ImageDown = Nothing
        Me.cmd7.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmd7.ImageFocus = Nothing
        Me.cmd7.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmd7.ImageOver = Nothing
        Me.cmd7.Location = New System.Drawing.Point(3, 6)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.ShowFocus = False
        Me.cmd7.Size = New System.Drawing.Size(152, 63)
        Me.cmd7.TabIndex = 149
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmd7.TextEffectSize = 1.0!
        Me.cmd7.TextFadeCycle = CType(0, Short)
        Me.cmd7.TextFadeSpeed = CType(10, Short)
        Me.cmd7.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmd7.UseVisualStyleBackColor = False
        '
        'lblPergunta
        '
        Me.lblPergunta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPergunta.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPergunta.Location = New System.Drawing.Point(0, 75)
        Me.lblPergunta.Name = "lblPergunta"
        Me.lblPergunta.Size = New System.Drawing.Size(1044, 554)
        Me.lblPergunta.TabIndex = 84
        Me.lblPergunta.Text = "Deseja informar " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "o seu CPF ou CNPJ?"
        Me.lblPergunta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(1044, 72)
        Me.pnCabecalho.TabIndex = 83
        '
        'pnTecladoAlfa
        '
        Me.pnTecladoAlfa.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnTecladoAlfa.AutoSize = True
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaDEL)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaM)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaN)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaB)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaV)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaC)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaX)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaZ)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaL)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaK)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaJ)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaH)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaG)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaF)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaD)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaS)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaA)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaP)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaO)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaI)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaU)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaY)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaT)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaR)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaE)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaW)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfaQ)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa0)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa9)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa8)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa7)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa6)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa5)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa4)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa3)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa2)
        Me.pnTecladoAlfa.Controls.Add(Me.cmdAlfa1)
        Me.pnTecladoAlfa.Location = New System.Drawing.Point(0, 300)
        Me.pnTecladoAlfa.Name = "pnTecladoAlfa"
        Me.pnTecladoAlfa.Size = New System.Drawing.Size(1044, 265)
        Me.pnTecladoAlfa.TabIndex = 91
        Me.pnTecladoAlfa.Visible = False
        '
        'cmdAlfaDEL
        '
        Me.cmdAlfaDEL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaDEL.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaDEL.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaDEL.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaDEL.Depth = CType(2, Short)
        Me.cmdAlfaDEL.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaDEL.DropDownPicture = Nothing
        Me.cmdAlfaDEL.DropDownWidth = CType(18, Short)
        Me.cmdAlfaDEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaDEL.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaDEL.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaDEL.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaDEL.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaDEL.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaDEL.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaDEL.Image = Nothing
        Me.cmdAlfaDEL.ImageDisabled = Nothing
        Me.cmdAlfaDEL.ImageDown = Nothing
        Me.cmdAlfaDEL.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaDEL.ImageFocus = Nothing
        Me.cmdAlfaDEL.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaDEL.ImageOver = Nothing
        Me.cmdAlfaDEL.Location = New System.Drawing.Point(901, 201)
        Me.cmdAlfaDEL.Name = "cmdAlfaDEL"
        Me.cmdAlfaDEL.ShowFocus = False
        Me.cmdAlfaDEL.Size = New System.Drawing.Size(70, 60)
        Me.cmdAlfaDEL.TabIndex = 188
        Me.cmdAlfaDEL.TabStop = False
        Me.cmdAlfaDEL.Text = "DEL"
        Me.cmdAlfaDEL.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaDEL.TextEffectSize = 1.0!
        Me.cmdAlfaDEL.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaDEL.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaDEL.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaDEL.UseVisualStyleBackColor = False
        '
        'cmdAlfaM
        '
        Me.cmdAlfaM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaM.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaM.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaM.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaM.Depth = CType(2, Short)
        Me.cmdAlfaM.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaM.DropDownPicture = Nothing
        Me.cmdAlfaM.DropDownWidth = CType(18, Short)
        Me.cmdAlfaM.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaM.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaM.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaM.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaM.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaM.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaM.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaM.Image = Nothing
        Me.cmdAlfaM.ImageDisabled = Nothing
        Me.cmdAlfaM.ImageDown = Nothing
        Me.cmdAlfaM.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaM.ImageFocus = Nothing
        Me.cmdAlfaM.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaM.ImageOver = Nothing
        Me.cmdAlfaM.Location = New System.Drawing.Point(783, 201)
        Me.cmdAlfaM.Name = "cmdAlfaM"
        Me.cmdAlfaM.ShowFocus = False
        Me.cmdAlfaM.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaM.TabIndex = 185
        Me.cmdAlfaM.TabStop = False
        Me.cmdAlfaM.Text = "M"
        Me.cmdAlfaM.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaM.TextEffectSize = 1.0!
        Me.cmdAlfaM.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaM.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaM.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaM.UseVisualStyleBackColor = False
        '
        'cmdAlfaN
        '
        Me.cmdAlfaN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaN.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaN.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaN.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaN.Depth = CType(2, Short)
        Me.cmdAlfaN.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaN.DropDownPicture = Nothing
        Me.cmdAlfaN.DropDownWidth = CType(18, Short)
        Me.cmdAlfaN.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaN.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaN.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaN.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaN.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaN.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaN.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaN.Image = Nothing
        Me.cmdAlfaN.ImageDisabled = Nothing
        Me.cmdAlfaN.ImageDown = Nothing
        Me.cmdAlfaN.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaN.ImageFocus = Nothing
        Me.cmdAlfaN.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaN.ImageOver = Nothing
        Me.cmdAlfaN.Location = New System.Drawing.Point(679, 201)
        Me.cmdAlfaN.Name = "cmdAlfaN"
        Me.cmdAlfaN.ShowFocus = False
        Me.cmdAlfaN.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaN.TabIndex = 184
        Me.cmdAlfaN.TabStop = False
        Me.cmdAlfaN.Text = "N"
        Me.cmdAlfaN.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaN.TextEffectSize = 1.0!
        Me.cmdAlfaN.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaN.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaN.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaN.UseVisualStyleBackColor = False
        '
        'cmdAlfaB
        '
        Me.cmdAlfaB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaB.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaB.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaB.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaB.Depth = CType(2, Short)
        Me.cmdAlfaB.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaB.DropDownPicture = Nothing
        Me.cmdAlfaB.DropDownWidth = CType(18, Short)
        Me.cmdAlfaB.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaB.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaB.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaB.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaB.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaB.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaB.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaB.Image = Nothing
        Me.cmdAlfaB.ImageDisabled = Nothing
        Me.cmdAlfaB.ImageDown = Nothing
        Me.cmdAlfaB.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaB.ImageFocus = Nothing
        Me.cmdAlfaB.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaB.ImageOver = Nothing
        Me.cmdAlfaB.Location = New System.Drawing.Point(575, 201)
        Me.cmdAlfaB.Name = "cmdAlfaB"
        Me.cmdAlfaB.ShowFocus = False
        Me.cmdAlfaB.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaB.TabIndex = 183
        Me.cmdAlfaB.TabStop = False
        Me.cmdAlfaB.Text = "B"
        Me.cmdAlfaB.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaB.TextEffectSize = 1.0!
        Me.cmdAlfaB.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaB.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaB.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaB.UseVisualStyleBackColor = False
        '
        'cmdAlfaV
        '
        Me.cmdAlfaV.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaV.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaV.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaV.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaV.Depth = CType(2, Short)
        Me.cmdAlfaV.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaV.DropDownPicture = Nothing
        Me.cmdAlfaV.DropDownWidth = CType(18, Short)
        Me.cmdAlfaV.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaV.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaV.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaV.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaV.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaV.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaV.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaV.Image = Nothing
        Me.cmdAlfaV.ImageDisabled = Nothing
        Me.cmdAlfaV.ImageDown = Nothing
        Me.cmdAlfaV.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaV.ImageFocus = Nothing
        Me.cmdAlfaV.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaV.ImageOver = Nothing
        Me.cmdAlfaV.Location = New System.Drawing.Point(471, 201)
        Me.cmdAlfaV.Name = "cmdAlfaV"
        Me.cmdAlfaV.ShowFocus = False
        Me.cmdAlfaV.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaV.TabIndex = 182
        Me.cmdAlfaV.TabStop = False
        Me.cmdAlfaV.Text = "V"
        Me.cmdAlfaV.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaV.TextEffectSize = 1.0!
        Me.cmdAlfaV.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaV.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaV.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaV.UseVisualStyleBackColor = False
        '
        'cmdAlfaC
        '
        Me.cmdAlfaC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaC.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaC.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaC.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaC.Depth = CType(2, Short)
        Me.cmdAlfaC.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaC.DropDownPicture = Nothing
        Me.cmdAlfaC.DropDownWidth = CType(18, Short)
        Me.cmdAlfaC.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaC.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaC.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaC.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaC.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaC.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaC.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaC.Image = Nothing
        Me.cmdAlfaC.ImageDisabled = Nothing
        Me.cmdAlfaC.ImageDown = Nothing
        Me.cmdAlfaC.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaC.ImageFocus = Nothing
        Me.cmdAlfaC.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaC.ImageOver = Nothing
        Me.cmdAlfaC.Location = New System.Drawing.Point(367, 201)
        Me.cmdAlfaC.Name = "cmdAlfaC"
        Me.cmdAlfaC.ShowFocus = False
        Me.cmdAlfaC.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaC.TabIndex = 181
        Me.cmdAlfaC.TabStop = False
        Me.cmdAlfaC.Text = "C"
        Me.cmdAlfaC.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaC.TextEffectSize = 1.0!
        Me.cmdAlfaC.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaC.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaC.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaC.UseVisualStyleBackColor = False
        '
        'cmdAlfaX
        '
        Me.cmdAlfaX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaX.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaX.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaX.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaX.Depth = CType(2, Short)
        Me.cmdAlfaX.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaX.DropDownPicture = Nothing
        Me.cmdAlfaX.DropDownWidth = CType(18, Short)
        Me.cmdAlfaX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaX.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaX.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaX.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaX.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaX.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaX.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaX.Image = Nothing
        Me.cmdAlfaX.ImageDisabled = Nothing
        Me.cmdAlfaX.ImageDown = Nothing
        Me.cmdAlfaX.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaX.ImageFocus = Nothing
        Me.cmdAlfaX.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaX.ImageOver = Nothing
        Me.cmdAlfaX.Location = New System.Drawing.Point(263, 201)
        Me.cmdAlfaX.Name = "cmdAlfaX"
        Me.cmdAlfaX.ShowFocus = False
        Me.cmdAlfaX.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaX.TabIndex = 180
        Me.cmdAlfaX.TabStop = False
        Me.cmdAlfaX.Text = "X"
        Me.cmdAlfaX.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaX.TextEffectSize = 1.0!
        Me.cmdAlfaX.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaX.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaX.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaX.UseVisualStyleBackColor = False
        '
        'cmdAlfaZ
        '
        Me.cmdAlfaZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaZ.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaZ.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaZ.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaZ.Depth = CType(2, Short)
        Me.cmdAlfaZ.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaZ.DropDownPicture = Nothing
        Me.cmdAlfaZ.DropDownWidth = CType(18, Short)
        Me.cmdAlfaZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaZ.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaZ.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaZ.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaZ.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaZ.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaZ.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaZ.Image = Nothing
        Me.cmdAlfaZ.ImageDisabled = Nothing
        Me.cmdAlfaZ.ImageDown = Nothing
        Me.cmdAlfaZ.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaZ.ImageFocus = Nothing
        Me.cmdAlfaZ.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaZ.ImageOver = Nothing
        Me.cmdAlfaZ.Location = New System.Drawing.Point(159, 201)
        Me.cmdAlfaZ.Name = "cmdAlfaZ"
        Me.cmdAlfaZ.ShowFocus = False
        Me.cmdAlfaZ.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaZ.TabIndex = 179
        Me.cmdAlfaZ.TabStop = False
        Me.cmdAlfaZ.Text = "Z"
        Me.cmdAlfaZ.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaZ.TextEffectSize = 1.0!
        Me.cmdAlfaZ.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaZ.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaZ.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaZ.UseVisualStyleBackColor = False
        '
        'cmdAlfaL
        '
        Me.cmdAlfaL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaL.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaL.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaL.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaL.Depth = CType(2, Short)
        Me.cmdAlfaL.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaL.DropDownPicture = Nothing
        Me.cmdAlfaL.DropDownWidth = CType(18, Short)
        Me.cmdAlfaL.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaL.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaL.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaL.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaL.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaL.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaL.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaL.Image = Nothing
        Me.cmdAlfaL.ImageDisabled = Nothing
        Me.cmdAlfaL.ImageDown = Nothing
        Me.cmdAlfaL.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaL.ImageFocus = Nothing
        Me.cmdAlfaL.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaL.ImageOver = Nothing
        Me.cmdAlfaL.Location = New System.Drawing.Point(887, 135)
        Me.cmdAlfaL.Name = "cmdAlfaL"
        Me.cmdAlfaL.ShowFocus = False
        Me.cmdAlfaL.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaL.TabIndex = 178
        Me.cmdAlfaL.TabStop = False
        Me.cmdAlfaL.Text = "L"
        Me.cmdAlfaL.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaL.TextEffectSize = 1.0!
        Me.cmdAlfaL.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaL.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaL.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaL.UseVisualStyleBackColor = False
        '
        'cmdAlfaK
        '
        Me.cmdAlfaK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaK.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaK.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaK.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaK.Depth = CType(2, Short)
        Me.cmdAlfaK.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaK.DropDownPicture = Nothing
        Me.cmdAlfaK.DropDownWidth = CType(18, Short)
        Me.cmdAlfaK.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaK.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaK.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaK.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaK.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaK.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaK.Image = Nothing
        Me.cmdAlfaK.ImageDisabled = Nothing
        Me.cmdAlfaK.ImageDown = Nothing
        Me.cmdAlfaK.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaK.ImageFocus = Nothing
        Me.cmdAlfaK.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaK.ImageOver = Nothing
        Me.cmdAlfaK.Location = New System.Drawing.Point(783, 135)
        Me.cmdAlfaK.Name = "cmdAlfaK"
        Me.cmdAlfaK.ShowFocus = False
        Me.cmdAlfaK.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaK.TabIndex = 177
        Me.cmdAlfaK.TabStop = False
        Me.cmdAlfaK.Text = "K"
        Me.cmdAlfaK.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaK.TextEffectSize = 1.0!
        Me.cmdAlfaK.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaK.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaK.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaK.UseVisualStyleBackColor = False
        '
        'cmdAlfaJ
        '
        Me.cmdAlfaJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaJ.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaJ.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaJ.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaJ.Depth = CType(2, Short)
        Me.cmdAlfaJ.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaJ.DropDownPicture = Nothing
        Me.cmdAlfaJ.DropDownWidth = CType(18, Short)
        Me.cmdAlfaJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaJ.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaJ.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaJ.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaJ.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaJ.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaJ.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaJ.Image = Nothing
        Me.cmdAlfaJ.ImageDisabled = Nothing
        Me.cmdAlfaJ.ImageDown = Nothing
        Me.cmdAlfaJ.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaJ.ImageFocus = Nothing
        Me.cmdAlfaJ.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaJ.ImageOver = Nothing
        Me.cmdAlfaJ.Location = New System.Drawing.Point(679, 135)
        Me.cmdAlfaJ.Name = "cmdAlfaJ"
        Me.cmdAlfaJ.ShowFocus = False
        Me.cmdAlfaJ.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaJ.TabIndex = 176
        Me.cmdAlfaJ.TabStop = False
        Me.cmdAlfaJ.Text = "J"
        Me.cmdAlfaJ.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaJ.TextEffectSize = 1.0!
        Me.cmdAlfaJ.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaJ.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaJ.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaJ.UseVisualStyleBackColor = False
        '
        'cmdAlfaH
        '
        Me.cmdAlfaH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaH.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaH.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaH.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaH.Depth = CType(2, Short)
        Me.cmdAlfaH.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaH.DropDownPicture = Nothing
        Me.cmdAlfaH.DropDownWidth = CType(18, Short)
        Me.cmdAlfaH.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaH.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaH.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaH.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaH.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaH.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaH.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaH.Image = Nothing
        Me.cmdAlfaH.ImageDisabled = Nothing
        Me.cmdAlfaH.ImageDown = Nothing
        Me.cmdAlfaH.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaH.ImageFocus = Nothing
        Me.cmdAlfaH.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaH.ImageOver = Nothing
        Me.cmdAlfaH.Location = New System.Drawing.Point(575, 135)
        Me.cmdAlfaH.Name = "cmdAlfaH"
        Me.cmdAlfaH.ShowFocus = False
        Me.cmdAlfaH.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaH.TabIndex = 175
        Me.cmdAlfaH.TabStop = False
        Me.cmdAlfaH.Text = "H"
        Me.cmdAlfaH.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaH.TextEffectSize = 1.0!
        Me.cmdAlfaH.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaH.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaH.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaH.UseVisualStyleBackColor = False
        '
        'cmdAlfaG
        '
        Me.cmdAlfaG.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaG.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaG.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaG.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaG.Depth = CType(2, Short)
        Me.cmdAlfaG.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaG.DropDownPicture = Nothing
        Me.cmdAlfaG.DropDownWidth = CType(18, Short)
        Me.cmdAlfaG.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaG.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaG.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaG.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaG.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaG.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaG.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaG.Image = Nothing
        Me.cmdAlfaG.ImageDisabled = Nothing
        Me.cmdAlfaG.ImageDown = Nothing
        Me.cmdAlfaG.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaG.ImageFocus = Nothing
        Me.cmdAlfaG.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaG.ImageOver = Nothing
        Me.cmdAlfaG.Location = New System.Drawing.Point(471, 135)
        Me.cmdAlfaG.Name = "cmdAlfaG"
        Me.cmdAlfaG.ShowFocus = False
        Me.cmdAlfaG.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaG.TabIndex = 174
        Me.cmdAlfaG.TabStop = False
        Me.cmdAlfaG.Text = "G"
        Me.cmdAlfaG.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaG.TextEffectSize = 1.0!
        Me.cmdAlfaG.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaG.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaG.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaG.UseVisualStyleBackColor = False
        '
        'cmdAlfaF
        '
        Me.cmdAlfaF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaF.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaF.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaF.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaF.Depth = CType(2, Short)
        Me.cmdAlfaF.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaF.DropDownPicture = Nothing
        Me.cmdAlfaF.DropDownWidth = CType(18, Short)
        Me.cmdAlfaF.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaF.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaF.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaF.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaF.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaF.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaF.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaF.Image = Nothing
        Me.cmdAlfaF.ImageDisabled = Nothing
        Me.cmdAlfaF.ImageDown = Nothing
        Me.cmdAlfaF.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaF.ImageFocus = Nothing
        Me.cmdAlfaF.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaF.ImageOver = Nothing
        Me.cmdAlfaF.Location = New System.Drawing.Point(367, 135)
        Me.cmdAlfaF.Name = "cmdAlfaF"
        Me.cmdAlfaF.ShowFocus = False
        Me.cmdAlfaF.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaF.TabIndex = 173
        Me.cmdAlfaF.TabStop = False
        Me.cmdAlfaF.Text = "F"
        Me.cmdAlfaF.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaF.TextEffectSize = 1.0!
        Me.cmdAlfaF.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaF.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaF.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaF.UseVisualStyleBackColor = False
        '
        'cmdAlfaD
        '
        Me.cmdAlfaD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaD.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaD.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaD.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaD.Depth = CType(2, Short)
        Me.cmdAlfaD.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaD.DropDownPicture = Nothing
        Me.cmdAlfaD.DropDownWidth = CType(18, Short)
        Me.cmdAlfaD.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaD.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaD.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaD.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaD.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaD.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaD.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaD.Image = Nothing
        Me.cmdAlfaD.ImageDisabled = Nothing
        Me.cmdAlfaD.ImageDown = Nothing
        Me.cmdAlfaD.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaD.ImageFocus = Nothing
        Me.cmdAlfaD.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaD.ImageOver = Nothing
        Me.cmdAlfaD.Location = New System.Drawing.Point(263, 135)
        Me.cmdAlfaD.Name = "cmdAlfaD"
        Me.cmdAlfaD.ShowFocus = False
        Me.cmdAlfaD.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaD.TabIndex = 172
        Me.cmdAlfaD.TabStop = False
        Me.cmdAlfaD.Text = "D"
        Me.cmdAlfaD.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaD.TextEffectSize = 1.0!
        Me.cmdAlfaD.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaD.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaD.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaD.UseVisualStyleBackColor = False
        '
        'cmdAlfaS
        '
        Me.cmdAlfaS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaS.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaS.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaS.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaS.Depth = CType(2, Short)
        Me.cmdAlfaS.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaS.DropDownPicture = Nothing
        Me.cmdAlfaS.DropDownWidth = CType(18, Short)
        Me.cmdAlfaS.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaS.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaS.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaS.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaS.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaS.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaS.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaS.Image = Nothing
        Me.cmdAlfaS.ImageDisabled = Nothing
        Me.cmdAlfaS.ImageDown = Nothing
        Me.cmdAlfaS.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaS.ImageFocus = Nothing
        Me.cmdAlfaS.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaS.ImageOver = Nothing
        Me.cmdAlfaS.Location = New System.Drawing.Point(159, 135)
        Me.cmdAlfaS.Name = "cmdAlfaS"
        Me.cmdAlfaS.ShowFocus = False
        Me.cmdAlfaS.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaS.TabIndex = 171
        Me.cmdAlfaS.TabStop = False
        Me.cmdAlfaS.Text = "S"
        Me.cmdAlfaS.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaS.TextEffectSize = 1.0!
        Me.cmdAlfaS.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaS.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaS.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaS.UseVisualStyleBackColor = False
        '
        'cmdAlfaA
        '
        Me.cmdAlfaA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaA.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaA.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaA.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaA.Depth = CType(2, Short)
        Me.cmdAlfaA.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaA.DropDownPicture = Nothing
        Me.cmdAlfaA.DropDownWidth = CType(18, Short)
        Me.cmdAlfaA.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaA.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaA.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaA.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaA.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaA.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaA.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaA.Image = Nothing
        Me.cmdAlfaA.ImageDisabled = Nothing
        Me.cmdAlfaA.ImageDown = Nothing
        Me.cmdAlfaA.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaA.ImageFocus = Nothing
        Me.cmdAlfaA.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaA.ImageOver = Nothing
        Me.cmdAlfaA.Location = New System.Drawing.Point(55, 135)
        Me.cmdAlfaA.Name = "cmdAlfaA"
        Me.cmdAlfaA.ShowFocus = False
        Me.cmdAlfaA.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaA.TabIndex = 170
        Me.cmdAlfaA.TabStop = False
        Me.cmdAlfaA.Text = "A"
        Me.cmdAlfaA.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaA.TextEffectSize = 1.0!
        Me.cmdAlfaA.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaA.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaA.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaA.UseVisualStyleBackColor = False
        '
        'cmdAlfaP
        '
        Me.cmdAlfaP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaP.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaP.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaP.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaP.Depth = CType(2, Short)
        Me.cmdAlfaP.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaP.DropDownPicture = Nothing
        Me.cmdAlfaP.DropDownWidth = CType(18, Short)
        Me.cmdAlfaP.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaP.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaP.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaP.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaP.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaP.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaP.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaP.Image = Nothing
        Me.cmdAlfaP.ImageDisabled = Nothing
        Me.cmdAlfaP.ImageDown = Nothing
        Me.cmdAlfaP.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaP.ImageFocus = Nothing
        Me.cmdAlfaP.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaP.ImageOver = Nothing
        Me.cmdAlfaP.Location = New System.Drawing.Point(940, 69)
        Me.cmdAlfaP.Name = "cmdAlfaP"
        Me.cmdAlfaP.ShowFocus = False
        Me.cmdAlfaP.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaP.TabIndex = 169
        Me.cmdAlfaP.TabStop = False
        Me.cmdAlfaP.Text = "P"
        Me.cmdAlfaP.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaP.TextEffectSize = 1.0!
        Me.cmdAlfaP.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaP.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaP.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaP.UseVisualStyleBackColor = False
        '
        'cmdAlfaO
        '
        Me.cmdAlfaO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaO.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaO.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaO.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaO.Depth = CType(2, Short)
        Me.cmdAlfaO.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaO.DropDownPicture = Nothing
        Me.cmdAlfaO.DropDownWidth = CType(18, Short)
        Me.cmdAlfaO.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaO.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaO.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaO.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaO.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaO.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaO.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaO.Image = Nothing
        Me.cmdAlfaO.ImageDisabled = Nothing
        Me.cmdAlfaO.ImageDown = Nothing
        Me.cmdAlfaO.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaO.ImageFocus = Nothing
        Me.cmdAlfaO.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaO.ImageOver = Nothing
        Me.cmdAlfaO.Location = New System.Drawing.Point(836, 69)
        Me.cmdAlfaO.Name = "cmdAlfaO"
        Me.cmdAlfaO.ShowFocus = False
        Me.cmdAlfaO.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaO.TabIndex = 168
        Me.cmdAlfaO.TabStop = False
        Me.cmdAlfaO.Text = "O"
        Me.cmdAlfaO.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaO.TextEffectSize = 1.0!
        Me.cmdAlfaO.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaO.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaO.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaO.UseVisualStyleBackColor = False
        '
        'cmdAlfaI
        '
        Me.cmdAlfaI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaI.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaI.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaI.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaI.Depth = CType(2, Short)
        Me.cmdAlfaI.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaI.DropDownPicture = Nothing
        Me.cmdAlfaI.DropDownWidth = CType(18, Short)
        Me.cmdAlfaI.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaI.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaI.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaI.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaI.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaI.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaI.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaI.Image = Nothing
        Me.cmdAlfaI.ImageDisabled = Nothing
        Me.cmdAlfaI.ImageDown = Nothing
        Me.cmdAlfaI.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaI.ImageFocus = Nothing
        Me.cmdAlfaI.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaI.ImageOver = Nothing
        Me.cmdAlfaI.Location = New System.Drawing.Point(732, 69)
        Me.cmdAlfaI.Name = "cmdAlfaI"
        Me.cmdAlfaI.ShowFocus = False
        Me.cmdAlfaI.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaI.TabIndex = 167
        Me.cmdAlfaI.TabStop = False
        Me.cmdAlfaI.Text = "I"
        Me.cmdAlfaI.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaI.TextEffectSize = 1.0!
        Me.cmdAlfaI.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaI.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaI.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaI.UseVisualStyleBackColor = False
        '
        'cmdAlfaU
        '
        Me.cmdAlfaU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaU.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaU.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaU.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaU.Depth = CType(2, Short)
        Me.cmdAlfaU.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaU.DropDownPicture = Nothing
        Me.cmdAlfaU.DropDownWidth = CType(18, Short)
        Me.cmdAlfaU.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaU.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaU.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaU.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaU.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaU.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaU.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaU.Image = Nothing
        Me.cmdAlfaU.ImageDisabled = Nothing
        Me.cmdAlfaU.ImageDown = Nothing
        Me.cmdAlfaU.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaU.ImageFocus = Nothing
        Me.cmdAlfaU.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaU.ImageOver = Nothing
        Me.cmdAlfaU.Location = New System.Drawing.Point(628, 69)
        Me.cmdAlfaU.Name = "cmdAlfaU"
        Me.cmdAlfaU.ShowFocus = False
        Me.cmdAlfaU.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaU.TabIndex = 166
        Me.cmdAlfaU.TabStop = False
        Me.cmdAlfaU.Text = "U"
        Me.cmdAlfaU.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaU.TextEffectSize = 1.0!
        Me.cmdAlfaU.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaU.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaU.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaU.UseVisualStyleBackColor = False
        '
        'cmdAlfaY
        '
        Me.cmdAlfaY.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaY.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaY.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaY.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaY.Depth = CType(2, Short)
        Me.cmdAlfaY.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaY.DropDownPicture = Nothing
        Me.cmdAlfaY.DropDownWidth = CType(18, Short)
        Me.cmdAlfaY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaY.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaY.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaY.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaY.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaY.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaY.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaY.Image = Nothing
        Me.cmdAlfaY.ImageDisabled = Nothing
        Me.cmdAlfaY.ImageDown = Nothing
        Me.cmdAlfaY.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaY.ImageFocus = Nothing
        Me.cmdAlfaY.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaY.ImageOver = Nothing
        Me.cmdAlfaY.Location = New System.Drawing.Point(524, 69)
        Me.cmdAlfaY.Name = "cmdAlfaY"
        Me.cmdAlfaY.ShowFocus = False
        Me.cmdAlfaY.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaY.TabIndex = 165
        Me.cmdAlfaY.TabStop = False
        Me.cmdAlfaY.Text = "Y"
        Me.cmdAlfaY.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaY.TextEffectSize = 1.0!
        Me.cmdAlfaY.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaY.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaY.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaY.UseVisualStyleBackColor = False
        '
        'cmdAlfaT
        '
        Me.cmdAlfaT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaT.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaT.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaT.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaT.Depth = CType(2, Short)
        Me.cmdAlfaT.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaT.DropDownPicture = Nothing
        Me.cmdAlfaT.DropDownWidth = CType(18, Short)
        Me.cmdAlfaT.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaT.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaT.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaT.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaT.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaT.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaT.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaT.Image = Nothing
        Me.cmdAlfaT.ImageDisabled = Nothing
        Me.cmdAlfaT.ImageDown = Nothing
        Me.cmdAlfaT.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaT.ImageFocus = Nothing
        Me.cmdAlfaT.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaT.ImageOver = Nothing
        Me.cmdAlfaT.Location = New System.Drawing.Point(420, 69)
        Me.cmdAlfaT.Name = "cmdAlfaT"
        Me.cmdAlfaT.ShowFocus = False
        Me.cmdAlfaT.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaT.TabIndex = 164
        Me.cmdAlfaT.TabStop = False
        Me.cmdAlfaT.Text = "T"
        Me.cmdAlfaT.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaT.TextEffectSize = 1.0!
        Me.cmdAlfaT.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaT.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaT.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaT.UseVisualStyleBackColor = False
        '
        'cmdAlfaR
        '
        Me.cmdAlfaR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaR.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaR.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaR.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaR.Depth = CType(2, Short)
        Me.cmdAlfaR.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaR.DropDownPicture = Nothing
        Me.cmdAlfaR.DropDownWidth = CType(18, Short)
        Me.cmdAlfaR.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaR.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaR.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaR.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaR.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaR.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaR.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaR.Image = Nothing
        Me.cmdAlfaR.ImageDisabled = Nothing
        Me.cmdAlfaR.ImageDown = Nothing
        Me.cmdAlfaR.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaR.ImageFocus = Nothing
        Me.cmdAlfaR.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaR.ImageOver = Nothing
        Me.cmdAlfaR.Location = New System.Drawing.Point(316, 69)
        Me.cmdAlfaR.Name = "cmdAlfaR"
        Me.cmdAlfaR.ShowFocus = False
        Me.cmdAlfaR.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaR.TabIndex = 163
        Me.cmdAlfaR.TabStop = False
        Me.cmdAlfaR.Text = "R"
        Me.cmdAlfaR.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaR.TextEffectSize = 1.0!
        Me.cmdAlfaR.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaR.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaR.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaR.UseVisualStyleBackColor = False
        '
        'cmdAlfaE
        '
        Me.cmdAlfaE.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaE.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaE.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaE.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaE.Depth = CType(2, Short)
        Me.cmdAlfaE.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaE.DropDownPicture = Nothing
        Me.cmdAlfaE.DropDownWidth = CType(18, Short)
        Me.cmdAlfaE.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaE.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaE.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaE.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaE.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaE.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaE.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaE.Image = Nothing
        Me.cmdAlfaE.ImageDisabled = Nothing
        Me.cmdAlfaE.ImageDown = Nothing
        Me.cmdAlfaE.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaE.ImageFocus = Nothing
        Me.cmdAlfaE.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaE.ImageOver = Nothing
        Me.cmdAlfaE.Location = New System.Drawing.Point(212, 69)
        Me.cmdAlfaE.Name = "cmdAlfaE"
        Me.cmdAlfaE.ShowFocus = False
        Me.cmdAlfaE.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaE.TabIndex = 162
        Me.cmdAlfaE.TabStop = False
        Me.cmdAlfaE.Text = "E"
        Me.cmdAlfaE.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaE.TextEffectSize = 1.0!
        Me.cmdAlfaE.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaE.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaE.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaE.UseVisualStyleBackColor = False
        '
        'cmdAlfaW
        '
        Me.cmdAlfaW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaW.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaW.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaW.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaW.Depth = CType(2, Short)
        Me.cmdAlfaW.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaW.DropDownPicture = Nothing
        Me.cmdAlfaW.DropDownWidth = CType(18, Short)
        Me.cmdAlfaW.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaW.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaW.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaW.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaW.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaW.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaW.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaW.Image = Nothing
        Me.cmdAlfaW.ImageDisabled = Nothing
        Me.cmdAlfaW.ImageDown = Nothing
        Me.cmdAlfaW.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaW.ImageFocus = Nothing
        Me.cmdAlfaW.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaW.ImageOver = Nothing
        Me.cmdAlfaW.Location = New System.Drawing.Point(108, 69)
        Me.cmdAlfaW.Name = "cmdAlfaW"
        Me.cmdAlfaW.ShowFocus = False
        Me.cmdAlfaW.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaW.TabIndex = 161
        Me.cmdAlfaW.TabStop = False
        Me.cmdAlfaW.Text = "W"
        Me.cmdAlfaW.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaW.TextEffectSize = 1.0!
        Me.cmdAlfaW.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaW.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaW.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaW.UseVisualStyleBackColor = False
        '
        'cmdAlfaQ
        '
        Me.cmdAlfaQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfaQ.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfaQ.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfaQ.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfaQ.Depth = CType(2, Short)
        Me.cmdAlfaQ.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfaQ.DropDownPicture = Nothing
        Me.cmdAlfaQ.DropDownWidth = CType(18, Short)
        Me.cmdAlfaQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfaQ.ForeColor = System.Drawing.Color.White
        Me.cmdAlfaQ.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfaQ.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfaQ.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfaQ.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfaQ.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfaQ.Image = Nothing
        Me.cmdAlfaQ.ImageDisabled = Nothing
        Me.cmdAlfaQ.ImageDown = Nothing
        Me.cmdAlfaQ.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfaQ.ImageFocus = Nothing
        Me.cmdAlfaQ.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaQ.ImageOver = Nothing
        Me.cmdAlfaQ.Location = New System.Drawing.Point(4, 69)
        Me.cmdAlfaQ.Name = "cmdAlfaQ"
        Me.cmdAlfaQ.ShowFocus = False
        Me.cmdAlfaQ.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfaQ.TabIndex = 160
        Me.cmdAlfaQ.TabStop = False
        Me.cmdAlfaQ.Text = "Q"
        Me.cmdAlfaQ.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfaQ.TextEffectSize = 1.0!
        Me.cmdAlfaQ.TextFadeCycle = CType(0, Short)
        Me.cmdAlfaQ.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfaQ.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfaQ.UseVisualStyleBackColor = False
        '
        'cmdAlfa0
        '
        Me.cmdAlfa0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa0.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa0.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa0.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa0.Depth = CType(2, Short)
        Me.cmdAlfa0.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa0.DropDownPicture = Nothing
        Me.cmdAlfa0.DropDownWidth = CType(18, Short)
        Me.cmdAlfa0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa0.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa0.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa0.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa0.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa0.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa0.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa0.Image = Nothing
        Me.cmdAlfa0.ImageDisabled = Nothing
        Me.cmdAlfa0.ImageDown = Nothing
        Me.cmdAlfa0.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa0.ImageFocus = Nothing
        Me.cmdAlfa0.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa0.ImageOver = Nothing
        Me.cmdAlfa0.Location = New System.Drawing.Point(940, 3)
        Me.cmdAlfa0.Name = "cmdAlfa0"
        Me.cmdAlfa0.ShowFocus = False
        Me.cmdAlfa0.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa0.TabIndex = 159
        Me.cmdAlfa0.TabStop = False
        Me.cmdAlfa0.Text = "0"
        Me.cmdAlfa0.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa0.TextEffectSize = 1.0!
        Me.cmdAlfa0.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa0.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa0.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa0.UseVisualStyleBackColor = False
        '
        'cmdAlfa9
        '
        Me.cmdAlfa9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa9.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa9.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa9.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa9.Depth = CType(2, Short)
        Me.cmdAlfa9.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa9.DropDownPicture = Nothing
        Me.cmdAlfa9.DropDownWidth = CType(18, Short)
        Me.cmdAlfa9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa9.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa9.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa9.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa9.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa9.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa9.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa9.Image = Nothing
        Me.cmdAlfa9.ImageDisabled = Nothing
        Me.cmdAlfa9.ImageDown = Nothing
        Me.cmdAlfa9.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa9.ImageFocus = Nothing
        Me.cmdAlfa9.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa9.ImageOver = Nothing
        Me.cmdAlfa9.Location = New System.Drawing.Point(836, 3)
        Me.cmdAlfa9.Name = "cmdAlfa9"
        Me.cmdAlfa9.ShowFocus = False
        Me.cmdAlfa9.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa9.TabIndex = 158
        Me.cmdAlfa9.TabStop = False
        Me.cmdAlfa9.Text = "9"
        Me.cmdAlfa9.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa9.TextEffectSize = 1.0!
        Me.cmdAlfa9.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa9.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa9.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa9.UseVisualStyleBackColor = False
        '
        'cmdAlfa8
        '
        Me.cmdAlfa8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa8.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa8.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa8.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa8.Depth = CType(2, Short)
        Me.cmdAlfa8.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa8.DropDownPicture = Nothing
        Me.cmdAlfa8.DropDownWidth = CType(18, Short)
        Me.cmdAlfa8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa8.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa8.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa8.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa8.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa8.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa8.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa8.Image = Nothing
        Me.cmdAlfa8.ImageDisabled = Nothing
        Me.cmdAlfa8.ImageDown = Nothing
        Me.cmdAlfa8.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa8.ImageFocus = Nothing
        Me.cmdAlfa8.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa8.ImageOver = Nothing
        Me.cmdAlfa8.Location = New System.Drawing.Point(732, 3)
        Me.cmdAlfa8.Name = "cmdAlfa8"
        Me.cmdAlfa8.ShowFocus = False
        Me.cmdAlfa8.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa8.TabIndex = 157
        Me.cmdAlfa8.TabStop = False
        Me.cmdAlfa8.Text = "8"
        Me.cmdAlfa8.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa8.TextEffectSize = 1.0!
        Me.cmdAlfa8.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa8.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa8.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa8.UseVisualStyleBackColor = False
        '
        'cmdAlfa7
        '
        Me.cmdAlfa7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa7.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa7.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa7.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa7.Depth = CType(2, Short)
        Me.cmdAlfa7.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa7.DropDownPicture = Nothing
        Me.cmdAlfa7.DropDownWidth = CType(18, Short)
        Me.cmdAlfa7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa7.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa7.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa7.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa7.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa7.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa7.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa7.Image = Nothing
        Me.cmdAlfa7.ImageDisabled = Nothing
        Me.cmdAlfa7.ImageDown = Nothing
        Me.cmdAlfa7.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa7.ImageFocus = Nothing
        Me.cmdAlfa7.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa7.ImageOver = Nothing
        Me.cmdAlfa7.Location = New System.Drawing.Point(628, 3)
        Me.cmdAlfa7.Name = "cmdAlfa7"
        Me.cmdAlfa7.ShowFocus = False
        Me.cmdAlfa7.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa7.TabIndex = 156
        Me.cmdAlfa7.TabStop = False
        Me.cmdAlfa7.Text = "7"
        Me.cmdAlfa7.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa7.TextEffectSize = 1.0!
        Me.cmdAlfa7.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa7.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa7.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa7.UseVisualStyleBackColor = False
        '
        'cmdAlfa6
        '
        Me.cmdAlfa6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa6.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa6.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa6.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa6.Depth = CType(2, Short)
        Me.cmdAlfa6.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa6.DropDownPicture = Nothing
        Me.cmdAlfa6.DropDownWidth = CType(18, Short)
        Me.cmdAlfa6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa6.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa6.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa6.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa6.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa6.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa6.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa6.Image = Nothing
        Me.cmdAlfa6.ImageDisabled = Nothing
        Me.cmdAlfa6.ImageDown = Nothing
        Me.cmdAlfa6.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa6.ImageFocus = Nothing
        Me.cmdAlfa6.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa6.ImageOver = Nothing
        Me.cmdAlfa6.Location = New System.Drawing.Point(524, 3)
        Me.cmdAlfa6.Name = "cmdAlfa6"
        Me.cmdAlfa6.ShowFocus = False
        Me.cmdAlfa6.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa6.TabIndex = 155
        Me.cmdAlfa6.TabStop = False
        Me.cmdAlfa6.Text = "6"
        Me.cmdAlfa6.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa6.TextEffectSize = 1.0!
        Me.cmdAlfa6.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa6.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa6.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa6.UseVisualStyleBackColor = False
        '
        'cmdAlfa5
        '
        Me.cmdAlfa5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa5.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa5.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa5.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa5.Depth = CType(2, Short)
        Me.cmdAlfa5.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa5.DropDownPicture = Nothing
        Me.cmdAlfa5.DropDownWidth = CType(18, Short)
        Me.cmdAlfa5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa5.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa5.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa5.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa5.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa5.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa5.Image = Nothing
        Me.cmdAlfa5.ImageDisabled = Nothing
        Me.cmdAlfa5.ImageDown = Nothing
        Me.cmdAlfa5.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa5.ImageFocus = Nothing
        Me.cmdAlfa5.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa5.ImageOver = Nothing
        Me.cmdAlfa5.Location = New System.Drawing.Point(420, 3)
        Me.cmdAlfa5.Name = "cmdAlfa5"
        Me.cmdAlfa5.ShowFocus = False
        Me.cmdAlfa5.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa5.TabIndex = 154
        Me.cmdAlfa5.TabStop = False
        Me.cmdAlfa5.Text = "5"
        Me.cmdAlfa5.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa5.TextEffectSize = 1.0!
        Me.cmdAlfa5.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa5.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa5.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa5.UseVisualStyleBackColor = False
        '
        'cmdAlfa4
        '
        Me.cmdAlfa4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa4.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa4.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa4.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa4.Depth = CType(2, Short)
        Me.cmdAlfa4.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa4.DropDownPicture = Nothing
        Me.cmdAlfa4.DropDownWidth = CType(18, Short)
        Me.cmdAlfa4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa4.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa4.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa4.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa4.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa4.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa4.Image = Nothing
        Me.cmdAlfa4.ImageDisabled = Nothing
        Me.cmdAlfa4.ImageDown = Nothing
        Me.cmdAlfa4.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa4.ImageFocus = Nothing
        Me.cmdAlfa4.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa4.ImageOver = Nothing
        Me.cmdAlfa4.Location = New System.Drawing.Point(316, 3)
        Me.cmdAlfa4.Name = "cmdAlfa4"
        Me.cmdAlfa4.ShowFocus = False
        Me.cmdAlfa4.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa4.TabIndex = 153
        Me.cmdAlfa4.TabStop = False
        Me.cmdAlfa4.Text = "4"
        Me.cmdAlfa4.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa4.TextEffectSize = 1.0!
        Me.cmdAlfa4.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa4.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa4.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa4.UseVisualStyleBackColor = False
        '
        'cmdAlfa3
        '
        Me.cmdAlfa3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa3.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa3.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa3.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa3.Depth = CType(2, Short)
        Me.cmdAlfa3.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa3.DropDownPicture = Nothing
        Me.cmdAlfa3.DropDownWidth = CType(18, Short)
        Me.cmdAlfa3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa3.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa3.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa3.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa3.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa3.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa3.Image = Nothing
        Me.cmdAlfa3.ImageDisabled = Nothing
        Me.cmdAlfa3.ImageDown = Nothing
        Me.cmdAlfa3.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa3.ImageFocus = Nothing
        Me.cmdAlfa3.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa3.ImageOver = Nothing
        Me.cmdAlfa3.Location = New System.Drawing.Point(212, 3)
        Me.cmdAlfa3.Name = "cmdAlfa3"
        Me.cmdAlfa3.ShowFocus = False
        Me.cmdAlfa3.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa3.TabIndex = 152
        Me.cmdAlfa3.TabStop = False
        Me.cmdAlfa3.Text = "3"
        Me.cmdAlfa3.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa3.TextEffectSize = 1.0!
        Me.cmdAlfa3.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa3.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa3.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa3.UseVisualStyleBackColor = False
        '
        'cmdAlfa2
        '
        Me.cmdAlfa2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa2.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa2.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa2.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa2.Depth = CType(2, Short)
        Me.cmdAlfa2.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa2.DropDownPicture = Nothing
        Me.cmdAlfa2.DropDownWidth = CType(18, Short)
        Me.cmdAlfa2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa2.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa2.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa2.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa2.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa2.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa2.Image = Nothing
        Me.cmdAlfa2.ImageDisabled = Nothing
        Me.cmdAlfa2.ImageDown = Nothing
        Me.cmdAlfa2.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa2.ImageFocus = Nothing
        Me.cmdAlfa2.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa2.ImageOver = Nothing
        Me.cmdAlfa2.Location = New System.Drawing.Point(108, 3)
        Me.cmdAlfa2.Name = "cmdAlfa2"
        Me.cmdAlfa2.ShowFocus = False
        Me.cmdAlfa2.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa2.TabIndex = 151
        Me.cmdAlfa2.TabStop = False
        Me.cmdAlfa2.Text = "2"
        Me.cmdAlfa2.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa2.TextEffectSize = 1.0!
        Me.cmdAlfa2.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa2.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa2.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa2.UseVisualStyleBackColor = False
        '
        'cmdAlfa1
        '
        Me.cmdAlfa1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAlfa1.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAlfa1.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAlfa1.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAlfa1.Depth = CType(2, Short)
        Me.cmdAlfa1.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdAlfa1.DropDownPicture = Nothing
        Me.cmdAlfa1.DropDownWidth = CType(18, Short)
        Me.cmdAlfa1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlfa1.ForeColor = System.Drawing.Color.White
        Me.cmdAlfa1.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAlfa1.ForeColorDown = System.Drawing.Color.White
        Me.cmdAlfa1.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAlfa1.ForeColorOver = System.Drawing.Color.White
        Me.cmdAlfa1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAlfa1.Image = Nothing
        Me.cmdAlfa1.ImageDisabled = Nothing
        Me.cmdAlfa1.ImageDown = Nothing
        Me.cmdAlfa1.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdAlfa1.ImageFocus = Nothing
        Me.cmdAlfa1.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa1.ImageOver = Nothing
        Me.cmdAlfa1.Location = New System.Drawing.Point(4, 3)
        Me.cmdAlfa1.Name = "cmdAlfa1"
        Me.cmdAlfa1.ShowFocus = False
        Me.cmdAlfa1.Size = New System.Drawing.Size(100, 60)
        Me.cmdAlfa1.TabIndex = 150
        Me.cmdAlfa1.TabStop = False
        Me.cmdAlfa1.Text = "1"
        Me.cmdAlfa1.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdAlfa1.TextEffectSize = 1.0!
        Me.cmdAlfa1.TextFadeCycle = CType(0, Short)
        Me.cmdAlfa1.TextFadeSpeed = CType(10, Short)
        Me.cmdAlfa1.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAlfa1.UseVisualStyleBackColor = False
        '
        'txtDocumento
        '
        Me.txtDocumento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDocumento.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDocumento.Location = New System.Drawing.Point(72, 190)
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.Size = New System.Drawing.Size(900, 80)
        Me.txtDocumento.TabIndex = 91
        Me.txtDocumento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDocumento.Visible = False
        '
        'TimerLoad
        '
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdCancelar.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.OrangeRed
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.OrangeRed
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.OrangeRed
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.OrangeRed
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.White
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = Nothing
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(14, 10)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.ShowFocus = False
        Me.cmdCancelar.Size = New System.Drawing.Size(239, 61)
        Me.cmdCancelar.TabIndex = 90
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(0, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConfirmar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdConfirmar.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdConfirmar.BackColorDisabled = System.Drawing.Color.ForestGreen
        Me.cmdConfirmar.BackColorDown = System.Drawing.Color.ForestGreen
        Me.cmdConfirmar.BackColorFocus = System.Drawing.Color.ForestGreen
        Me.cmdConfirmar.BackColorOver = System.Drawing.Color.ForestGreen
        Me.cmdConfirmar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConfirmar.BorderColor = System.Drawing.Color.White
        Me.cmdConfirmar.Depth = CType(2, Short)
        Me.cmdConfirmar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdConfirmar.DropDownPicture = Nothing
        Me.cmdConfirmar.DropDownWidth = CType(18, Short)
        Me.cmdConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.ForeColor = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDown = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorOver = System.Drawing.Color.White
        Me.cmdConfirmar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConfirmar.Image = Nothing
        Me.cmdConfirmar.ImageDisabled = Nothing
        Me.cmdConfirmar.ImageDown = Nothing
        Me.cmdConfirmar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdConfirmar.ImageFocus = Nothing
        Me.cmdConfirmar.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.ImageOver = Nothing
        Me.cmdConfirmar.Location = New System.Drawing.Point(790, 10)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.ShowFocus = False
        Me.cmdConfirmar.Size = New System.Drawing.Size(239, 61)
        Me.cmdConfirmar.TabIndex = 88
        Me.cmdConfirmar.TabStop = False
        Me.cmdConfirmar.Text = "Confirmar"
        Me.cmdConfirmar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdConfirmar.TextEffectSize = 1.0!
        Me.cmdConfirmar.TextFadeCycle = CType(0, Short)
        Me.cmdConfirmar.TextFadeSpeed = CType(10, Short)
        Me.cmdConfirmar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.UseVisualStyleBackColor = False
        '
        'cmdSim
        '
        Me.cmdSim.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSim.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdSim.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdSim.BackColorDisabled = System.Drawing.Color.ForestGreen
        Me.cmdSim.BackColorDown = System.Drawing.Color.ForestGreen
        Me.cmdSim.BackColorFocus = System.Drawing.Color.ForestGreen
        Me.cmdSim.BackColorOver = System.Drawing.Color.ForestGreen
        Me.cmdSim.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSim.BorderColor = System.Drawing.Color.White
        Me.cmdSim.Depth = CType(2, Short)
        Me.cmdSim.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdSim.DropDownPicture = Nothing
        Me.cmdSim.DropDownWidth = CType(18, Short)
        Me.cmdSim.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSim.ForeColor = System.Drawing.Color.White
        Me.cmdSim.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdSim.ForeColorDown = System.Drawing.Color.White
        Me.cmdSim.ForeColorFocus = System.Drawing.Color.White
        Me.cmdSim.ForeColorOver = System.Drawing.Color.White
        Me.cmdSim.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSim.Image = Nothing
        Me.cmdSim.ImageDisabled = Nothing
        Me.cmdSim.ImageDown = Nothing
        Me.cmdSim.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdSim.ImageFocus = Nothing
        Me.cmdSim.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdSim.ImageOver = Nothing
        Me.cmdSim.Location = New System.Drawing.Point(790, 10)
        Me.cmdSim.Name = "cmdSim"
        Me.cmdSim.ShowFocus = False
        Me.cmdSim.Size = New System.Drawing.Size(239, 61)
        Me.cmdSim.TabIndex = 87
        Me.cmdSim.TabStop = False
        Me.cmdSim.Text = "Sim"
        Me.cmdSim.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdSim.TextEffectSize = 1.0!
        Me.cmdSim.TextFadeCycle = CType(0, Short)
        Me.cmdSim.TextFadeSpeed = CType(10, Short)
        Me.cmdSim.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSim.UseVisualStyleBackColor = False
        '
        'cmdNao
        '
        Me.cmdNao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNao.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdNao.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdNao.BackColorDisabled = System.Drawing.Color.OrangeRed
        Me.cmdNao.BackColorDown = System.Drawing.Color.OrangeRed
        Me.cmdNao.BackColorFocus = System.Drawing.Color.OrangeRed
        Me.cmdNao.BackColorOver = System.Drawing.Color.OrangeRed
        Me.cmdNao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdNao.BorderColor = System.Drawing.Color.White
        Me.cmdNao.Depth = CType(2, Short)
        Me.cmdNao.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdNao.DropDownPicture = Nothing
        Me.cmdNao.DropDownWidth = CType(18, Short)
        Me.cmdNao.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNao.ForeColor = System.Drawing.Color.White
        Me.cmdNao.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdNao.ForeColorDown = System.Drawing.Color.White
        Me.cmdNao.ForeColorFocus = System.Drawing.Color.White
        Me.cmdNao.ForeColorOver = System.Drawing.Color.White
        Me.cmdNao.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdNao.Image = Nothing
        Me.cmdNao.ImageDisabled = Nothing
        Me.cmdNao.ImageDown = Nothing
        Me.cmdNao.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdNao.ImageFocus = Nothing
        Me.cmdNao.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdNao.ImageOver = Nothing
        Me.cmdNao.Location = New System.Drawing.Point(14, 10)
        Me.cmdNao.Name = "cmdNao"
        Me.cmdNao.ShowFocus = False
        Me.cmdNao.Size = New System.Drawing.Size(239, 61)
        Me.cmdNao.TabIndex = 89
        Me.cmdNao.TabStop = False
        Me.cmdNao.Text = "Não"
        Me.cmdNao.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdNao.TextEffectSize = 1.0!
        Me.cmdNao.TextFadeCycle = CType(0, Short)
        Me.cmdNao.TextFadeSpeed = CType(10, Short)
        Me.cmdNao.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdNao.UseVisualStyleBackColor = False
        '
        'pnRodaPe
        '
        Me.pnRodaPe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnRodaPe.AutoScroll = True
        Me.pnRodaPe.BackColor = System.Drawing.Color.White
        Me.pnRodaPe.Controls.Add(Me.cmdNao)
        Me.pnRodaPe.Controls.Add(Me.cmdSim)
        Me.pnRodaPe.Controls.Add(Me.cmdConfirmar)
        Me.pnRodaPe.Controls.Add(Me.cmdCancelar)
        Me.pnRodaPe.Location = New System.Drawing.Point(0, 637)
        Me.pnRodaPe.Name = "pnRodaPe"
        Me.pnRodaPe.Size = New System.Drawing.Size(1044, 83)
        Me.pnRodaPe.TabIndex = 89
        '
        'cmdTrocaTeclado
        '
        Me.cmdTrocaTeclado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTrocaTeclado.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdTrocaTeclado.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTrocaTeclado.BorderColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdTrocaTeclado.Depth = CType(2, Short)
        Me.cmdTrocaTeclado.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Up
        Me.cmdTrocaTeclado.DropDownPicture = Nothing
        Me.cmdTrocaTeclado.DropDownWidth = CType(18, Short)
        Me.cmdTrocaTeclado.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrocaTeclado.ForeColor = System.Drawing.Color.White
        Me.cmdTrocaTeclado.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdTrocaTeclado.ForeColorDown = System.Drawing.Color.White
        Me.cmdTrocaTeclado.ForeColorFocus = System.Drawing.Color.White
        Me.cmdTrocaTeclado.ForeColorOver = System.Drawing.Color.White
        Me.cmdTrocaTeclado.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdTrocaTeclado.Image = Nothing
        Me.cmdTrocaTeclado.ImageDisabled = Nothing
        Me.cmdTrocaTeclado.ImageDown = Nothing
        Me.cmdTrocaTeclado.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.Nothing
        Me.cmdTrocaTeclado.ImageFocus = Nothing
        Me.cmdTrocaTeclado.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdTrocaTeclado.ImageOver = Nothing
        Me.cmdTrocaTeclado.Location = New System.Drawing.Point(14, 571)
        Me.cmdTrocaTeclado.Name = "cmdTrocaTeclado"
        Me.cmdTrocaTeclado.ShowFocus = False
        Me.cmdTrocaTeclado.Size = New System.Drawing.Size(100, 60)
        Me.cmdTrocaTeclado.TabIndex = 188
        Me.cmdTrocaTeclado.TabStop = False
        Me.cmdTrocaTeclado.Text = "123"
        Me.cmdTrocaTeclado.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Nothing
        Me.cmdTrocaTeclado.TextEffectSize = 1.0!
        Me.cmdTrocaTeclado.TextFadeCycle = CType(0, Short)
        Me.cmdTrocaTeclado.TextFadeSpeed = CType(10, Short)
        Me.cmdTrocaTeclado.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdTrocaTeclado.UseVisualStyleBackColor = False
        '
        'frmDocumentoSelfCheckout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1044, 720)
        Me.Controls.Add(Me.cmdTrocaTeclado)
        Me.Controls.Add(Me.pnTecladoAlfa)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.pnRodaPe)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.txtDocumento)
        Me.Controls.Add(Me.pnTeclado)
        Me.Controls.Add(Me.lblPergunta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmDocumentoSelfCheckout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmDocumentoSelfCheckout"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnTeclado.ResumeLayout(False)
        Me.pnTecladoAlfa.ResumeLayout(False)
        Me.pnRodaPe.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
