Imports Namtuk

Partial Class frmTeclasAtalho
    Inherits System.Windows.Forms.Form

    'NOTE: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.pnItens = New System.Windows.Forms.Panel()
    Me.cmd16B = New Namtuk.MyCommandButtonNET()
    Me.cmd16A = New Namtuk.MyCommandButtonNET()
    Me.cmd15B = New Namtuk.MyCommandButtonNET()
    Me.cmd15A = New Namtuk.MyCommandButtonNET()
    Me.cmd14B = New Namtuk.MyCommandButtonNET()
    Me.cmd14A = New Namtuk.MyCommandButtonNET()
    Me.cmd13B = New Namtuk.MyCommandButtonNET()
    Me.cmd12B = New Namtuk.MyCommandButtonNET()
    Me.cmd11B = New Namtuk.MyCommandButtonNET()
    Me.cmd10B = New Namtuk.MyCommandButtonNET()
    Me.cmd9B = New Namtuk.MyCommandButtonNET()
    Me.cmd8B = New Namtuk.MyCommandButtonNET()
    Me.cmd7B = New Namtuk.MyCommandButtonNET()
    Me.cmd6B = New Namtuk.MyCommandButtonNET()
    Me.cmd5B = New Namtuk.MyCommandButtonNET()
    Me.cmd4B = New Namtuk.MyCommandButtonNET()
    Me.cmd3B = New Namtuk.MyCommandButtonNET()
    Me.cmd2B = New Namtuk.MyCommandButtonNET()
    Me.cmd1B = New Namtuk.MyCommandButtonNET()
    Me.cmd13A = New Namtuk.MyCommandButtonNET()
    Me.cmd12A = New Namtuk.MyCommandButtonNET()
    Me.cmd11A = New Namtuk.MyCommandButtonNET()
    Me.cmd10A = New Namtuk.MyCommandButtonNET()
    Me.cmd9A = New Namtuk.MyCommandButtonNET()
    Me.cmd8A = New Namtuk.MyCommandButtonNET()
    Me.cmd7A = New Namtuk.MyCommandButtonNET()
    Me.cmd6A = New Namtuk.MyCommandButtonNET()
    Me.cmd5A = New Namtuk.MyCommandButtonNET()
    Me.cmd4A = New Namtuk.MyCommandButtonNET()
    Me.cmd3A = New Namtuk.MyCommandButtonNET()
    Me.cmd2A = New Namtuk.MyCommandButtonNET()
    Me.cmd1A = New Namtuk.MyCommandButtonNET()
    Me.lblTitulo = New System.Windows.Forms.Label()
    Me.pnItens.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnItens
    '
    Me.pnItens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.pnItens.AutoScroll = True
    Me.pnItens.BackColor = System.Drawing.Color.White
    Me.pnItens.Controls.Add(Me.cmd16B)
    Me.pnItens.Controls.Add(Me.cmd16A)
    Me.pnItens.Controls.Add(Me.cmd15B)
    Me.pnItens.Controls.Add(Me.cmd15A)
    Me.pnItens.Controls.Add(Me.cmd14B)
    Me.pnItens.Controls.Add(Me.cmd14A)
    Me.pnItens.Controls.Add(Me.cmd13B)
    Me.pnItens.Controls.Add(Me.cmd12B)
    Me.pnItens.Controls.Add(Me.cmd11B)
    Me.pnItens.Controls.Add(Me.cmd10B)
    Me.pnItens.Controls.Add(Me.cmd9B)
    Me.pnItens.Controls.Add(Me.cmd8B)
    Me.pnItens.Controls.Add(Me.cmd7B)
    Me.pnItens.Controls.Add(Me.cmd6B)
    Me.pnItens.Controls.Add(Me.cmd5B)
    Me.pnItens.Controls.Add(Me.cmd4B)
    Me.pnItens.Controls.Add(Me.cmd3B)
    Me.pnItens.Controls.Add(Me.cmd2B)
    Me.pnItens.Controls.Add(Me.cmd1B)
    Me.pnItens.Controls.Add(Me.cmd13A)
    Me.pnItens.Controls.Add(Me.cmd12A)
    Me.pnItens.Controls.Add(Me.cmd11A)
    Me.pnItens.Controls.Add(Me.cmd10A)
    Me.pnItens.Controls.Add(Me.cmd9A)
    Me.pnItens.Controls.Add(Me.cmd8A)
    Me.pnItens.Controls.Add(Me.cmd7A)
    Me.pnItens.Controls.Add(Me.cmd6A)
    Me.pnItens.Controls.Add(Me.cmd5A)
    Me.pnItens.Controls.Add(Me.cmd4A)
    Me.pnItens.Controls.Add(Me.cmd3A)
    Me.pnItens.Controls.Add(Me.cmd2A)
    Me.pnItens.Controls.Add(Me.cmd1A)
    Me.pnItens.Location = New System.Drawing.Point(1, 47)
    Me.pnItens.Name = "pnItens"
    Me.pnItens.Size = New System.Drawing.Size(545, 437)
    Me.pnItens.TabIndex = 55
    '
    'cmd16B
    '
    Me.cmd16B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd16B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd16B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd16B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd16B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd16B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd16B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd16B.BorderColor = System.Drawing.Color.Red
    Me.cmd16B.Depth = CType(2, Short)
    Me.cmd16B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd16B.DropDownPicture = Nothing
    Me.cmd16B.DropDownWidth = CType(18, Short)
    Me.cmd16B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd16B.ForeColor = System.Drawing.Color.White
    Me.cmd16B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd16B.ForeColorDown = System.Drawing.Color.White
    Me.cmd16B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd16B.ForeColorOver = System.Drawing.Color.White
    Me.cmd16B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd16B.Image = Nothing
    Me.cmd16B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd16B.ImageDisabled = Nothing
    Me.cmd16B.ImageDown = Nothing
    Me.cmd16B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd16B.ImageFocus = Nothing
    Me.cmd16B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd16B.ImageOver = Nothing
    Me.cmd16B.Location = New System.Drawing.Point(274, 409)
    Me.cmd16B.Name = "cmd16B"
    Me.cmd16B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd16B.Size = New System.Drawing.Size(268, 26)
    Me.cmd16B.TabIndex = 31
    Me.cmd16B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd16B.TextEffectSize = 1.0!
    Me.cmd16B.TextFadeCycle = CType(-1, Short)
    Me.cmd16B.TextFadeSpeed = CType(10, Short)
    Me.cmd16B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd16B.UseVisualStyleBackColor = False
    Me.cmd16B.Visible = False
    '
    'cmd16A
    '
    Me.cmd16A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd16A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd16A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd16A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd16A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd16A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd16A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd16A.BorderColor = System.Drawing.Color.Red
    Me.cmd16A.Depth = CType(2, Short)
    Me.cmd16A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd16A.DropDownPicture = Nothing
    Me.cmd16A.DropDownWidth = CType(18, Short)
    Me.cmd16A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd16A.ForeColor = System.Drawing.Color.White
    Me.cmd16A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd16A.ForeColorDown = System.Drawing.Color.White
    Me.cmd16A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd16A.ForeColorOver = System.Drawing.Color.White
    Me.cmd16A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd16A.Image = Nothing
    Me.cmd16A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd16A.ImageDisabled = Nothing
    Me.cmd16A.ImageDown = Nothing
    Me.cmd16A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd16A.ImageFocus = Nothing
    Me.cmd16A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd16A.ImageOver = Nothing
    Me.cmd16A.Location = New System.Drawing.Point(3, 409)
    Me.cmd16A.Name = "cmd16A"
    Me.cmd16A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd16A.Size = New System.Drawing.Size(268, 26)
    Me.cmd16A.TabIndex = 30
    Me.cmd16A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd16A.TextEffectSize = 1.0!
    Me.cmd16A.TextFadeCycle = CType(-1, Short)
    Me.cmd16A.TextFadeSpeed = CType(10, Short)
    Me.cmd16A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd16A.UseVisualStyleBackColor = False
    Me.cmd16A.Visible = False
    '
    'cmd15B
    '
    Me.cmd15B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd15B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd15B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd15B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd15B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd15B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd15B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd15B.BorderColor = System.Drawing.Color.Red
    Me.cmd15B.Depth = CType(2, Short)
    Me.cmd15B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd15B.DropDownPicture = Nothing
    Me.cmd15B.DropDownWidth = CType(18, Short)
    Me.cmd15B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd15B.ForeColor = System.Drawing.Color.White
    Me.cmd15B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd15B.ForeColorDown = System.Drawing.Color.White
    Me.cmd15B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd15B.ForeColorOver = System.Drawing.Color.White
    Me.cmd15B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd15B.Image = Nothing
    Me.cmd15B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd15B.ImageDisabled = Nothing
    Me.cmd15B.ImageDown = Nothing
    Me.cmd15B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd15B.ImageFocus = Nothing
    Me.cmd15B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd15B.ImageOver = Nothing
    Me.cmd15B.Location = New System.Drawing.Point(274, 381)
    Me.cmd15B.Name = "cmd15B"
    Me.cmd15B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd15B.Size = New System.Drawing.Size(268, 26)
    Me.cmd15B.TabIndex = 29
    Me.cmd15B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd15B.TextEffectSize = 1.0!
    Me.cmd15B.TextFadeCycle = CType(-1, Short)
    Me.cmd15B.TextFadeSpeed = CType(10, Short)
    Me.cmd15B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd15B.UseVisualStyleBackColor = False
    Me.cmd15B.Visible = False
    '
    'cmd15A
    '
    Me.cmd15A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd15A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd15A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd15A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd15A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd15A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd15A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd15A.BorderColor = System.Drawing.Color.Red
    Me.cmd15A.Depth = CType(2, Short)
    Me.cmd15A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd15A.DropDownPicture = Nothing
    Me.cmd15A.DropDownWidth = CType(18, Short)
    Me.cmd15A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd15A.ForeColor = System.Drawing.Color.White
    Me.cmd15A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd15A.ForeColorDown = System.Drawing.Color.White
    Me.cmd15A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd15A.ForeColorOver = System.Drawing.Color.White
    Me.cmd15A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd15A.Image = Nothing
    Me.cmd15A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd15A.ImageDisabled = Nothing
    Me.cmd15A.ImageDown = Nothing
    Me.cmd15A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd15A.ImageFocus = Nothing
    Me.cmd15A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd15A.ImageOver = Nothing
    Me.cmd15A.Location = New System.Drawing.Point(3, 381)
    Me.cmd15A.Name = "cmd15A"
    Me.cmd15A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd15A.Size = New System.Drawing.Size(268, 26)
    Me.cmd15A.TabIndex = 28
    Me.cmd15A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd15A.TextEffectSize = 1.0!
    Me.cmd15A.TextFadeCycle = CType(-1, Short)
    Me.cmd15A.TextFadeSpeed = CType(10, Short)
    Me.cmd15A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd15A.UseVisualStyleBackColor = False
    Me.cmd15A.Visible = False
    '
    'cmd14B
    '
    Me.cmd14B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd14B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd14B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd14B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd14B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd14B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd14B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd14B.BorderColor = System.Drawing.Color.Red
    Me.cmd14B.Depth = CType(2, Short)
    Me.cmd14B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd14B.DropDownPicture = Nothing
    Me.cmd14B.DropDownWidth = CType(18, Short)
    Me.cmd14B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd14B.ForeColor = System.Drawing.Color.White
    Me.cmd14B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd14B.ForeColorDown = System.Drawing.Color.White
    Me.cmd14B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd14B.ForeColorOver = System.Drawing.Color.White
    Me.cmd14B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd14B.Image = Nothing
    Me.cmd14B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd14B.ImageDisabled = Nothing
    Me.cmd14B.ImageDown = Nothing
    Me.cmd14B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd14B.ImageFocus = Nothing
    Me.cmd14B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd14B.ImageOver = Nothing
    Me.cmd14B.Location = New System.Drawing.Point(274, 354)
    Me.cmd14B.Name = "cmd14B"
    Me.cmd14B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd14B.Size = New System.Drawing.Size(268, 26)
    Me.cmd14B.TabIndex = 27
    Me.cmd14B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd14B.TextEffectSize = 1.0!
    Me.cmd14B.TextFadeCycle = CType(-1, Short)
    Me.cmd14B.TextFadeSpeed = CType(10, Short)
    Me.cmd14B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd14B.UseVisualStyleBackColor = False
    Me.cmd14B.Visible = False
    '
    'cmd14A
    '
    Me.cmd14A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd14A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd14A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd14A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd14A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd14A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd14A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd14A.BorderColor = System.Drawing.Color.Red
    Me.cmd14A.Depth = CType(2, Short)
    Me.cmd14A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd14A.DropDownPicture = Nothing
    Me.cmd14A.DropDownWidth = CType(18, Short)
    Me.cmd14A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd14A.ForeColor = System.Drawing.Color.White
    Me.cmd14A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd14A.ForeColorDown = System.Drawing.Color.White
    Me.cmd14A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd14A.ForeColorOver = System.Drawing.Color.White
    Me.cmd14A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd14A.Image = Nothing
    Me.cmd14A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd14A.ImageDisabled = Nothing
    Me.cmd14A.ImageDown = Nothing
    Me.cmd14A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd14A.ImageFocus = Nothing
    Me.cmd14A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd14A.ImageOver = Nothing
    Me.cmd14A.Location = New System.Drawing.Point(3, 354)
    Me.cmd14A.Name = "cmd14A"
    Me.cmd14A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd14A.Size = New System.Drawing.Size(268, 26)
    Me.cmd14A.TabIndex = 26
    Me.cmd14A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd14A.TextEffectSize = 1.0!
    Me.cmd14A.TextFadeCycle = CType(-1, Short)
    Me.cmd14A.TextFadeSpeed = CType(10, Short)
    Me.cmd14A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd14A.UseVisualStyleBackColor = False
    Me.cmd14A.Visible = False
    '
    'cmd13B
    '
    Me.cmd13B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd13B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd13B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd13B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd13B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd13B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd13B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd13B.BorderColor = System.Drawing.Color.Red
    Me.cmd13B.Depth = CType(2, Short)
    Me.cmd13B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd13B.DropDownPicture = Nothing
    Me.cmd13B.DropDownWidth = CType(18, Short)
    Me.cmd13B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd13B.ForeColor = System.Drawing.Color.White
    Me.cmd13B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd13B.ForeColorDown = System.Drawing.Color.White
    Me.cmd13B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd13B.ForeColorOver = System.Drawing.Color.White
    Me.cmd13B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd13B.Image = Nothing
    Me.cmd13B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd13B.ImageDisabled = Nothing
    Me.cmd13B.ImageDown = Nothing
    Me.cmd13B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd13B.ImageFocus = Nothing
    Me.cmd13B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd13B.ImageOver = Nothing
    Me.cmd13B.Location = New System.Drawing.Point(274, 327)
    Me.cmd13B.Name = "cmd13B"
    Me.cmd13B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd13B.Size = New System.Drawing.Size(268, 26)
    Me.cmd13B.TabIndex = 25
    Me.cmd13B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd13B.TextEffectSize = 1.0!
    Me.cmd13B.TextFadeCycle = CType(-1, Short)
    Me.cmd13B.TextFadeSpeed = CType(10, Short)
    Me.cmd13B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd13B.UseVisualStyleBackColor = False
    Me.cmd13B.Visible = False
    '
    'cmd12B
    '
    Me.cmd12B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd12B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd12B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd12B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd12B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd12B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd12B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd12B.BorderColor = System.Drawing.Color.Red
    Me.cmd12B.Depth = CType(2, Short)
    Me.cmd12B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd12B.DropDownPicture = Nothing
    Me.cmd12B.DropDownWidth = CType(18, Short)
    Me.cmd12B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd12B.ForeColor = System.Drawing.Color.White
    Me.cmd12B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd12B.ForeColorDown = System.Drawing.Color.White
    Me.cmd12B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd12B.ForeColorOver = System.Drawing.Color.White
    Me.cmd12B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd12B.Image = Nothing
    Me.cmd12B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd12B.ImageDisabled = Nothing
    Me.cmd12B.ImageDown = Nothing
    Me.cmd12B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd12B.ImageFocus = Nothing
    Me.cmd12B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd12B.ImageOver = Nothing
    Me.cmd12B.Location = New System.Drawing.Point(274, 300)
    Me.cmd12B.Name = "cmd12B"
    Me.cmd12B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd12B.Size = New System.Drawing.Size(268, 26)
    Me.cmd12B.TabIndex = 24
    Me.cmd12B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd12B.TextEffectSize = 1.0!
    Me.cmd12B.TextFadeCycle = CType(-1, Short)
    Me.cmd12B.TextFadeSpeed = CType(10, Short)
    Me.cmd12B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd12B.UseVisualStyleBackColor = False
    Me.cmd12B.Visible = False
    '
    'cmd11B
    '
    Me.cmd11B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd11B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd11B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd11B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd11B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd11B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd11B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd11B.BorderColor = System.Drawing.Color.Red
    Me.cmd11B.Depth = CType(2, Short)
    Me.cmd11B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd11B.DropDownPicture = Nothing
    Me.cmd11B.DropDownWidth = CType(18, Short)
    Me.cmd11B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd11B.ForeColor = System.Drawing.Color.White
    Me.cmd11B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd11B.ForeColorDown = System.Drawing.Color.White
    Me.cmd11B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd11B.ForeColorOver = System.Drawing.Color.White
    Me.cmd11B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd11B.Image = Nothing
    Me.cmd11B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd11B.ImageDisabled = Nothing
    Me.cmd11B.ImageDown = Nothing
    Me.cmd11B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd11B.ImageFocus = Nothing
    Me.cmd11B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd11B.ImageOver = Nothing
    Me.cmd11B.Location = New System.Drawing.Point(274, 273)
    Me.cmd11B.Name = "cmd11B"
    Me.cmd11B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd11B.Size = New System.Drawing.Size(268, 26)
    Me.cmd11B.TabIndex = 23
    Me.cmd11B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd11B.TextEffectSize = 1.0!
    Me.cmd11B.TextFadeCycle = CType(-1, Short)
    Me.cmd11B.TextFadeSpeed = CType(10, Short)
    Me.cmd11B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd11B.UseVisualStyleBackColor = False
    Me.cmd11B.Visible = False
    '
    'cmd10B
    '
    Me.cmd10B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd10B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd10B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd10B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd10B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd10B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd10B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd10B.BorderColor = System.Drawing.Color.Red
    Me.cmd10B.Depth = CType(2, Short)
    Me.cmd10B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd10B.DropDownPicture = Nothing
    Me.cmd10B.DropDownWidth = CType(18, Short)
    Me.cmd10B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd10B.ForeColor = System.Drawing.Color.White
    Me.cmd10B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd10B.ForeColorDown = System.Drawing.Color.White
    Me.cmd10B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd10B.ForeColorOver = System.Drawing.Color.White
    Me.cmd10B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd10B.Image = Nothing
    Me.cmd10B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd10B.ImageDisabled = Nothing
    Me.cmd10B.ImageDown = Nothing
    Me.cmd10B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd10B.ImageFocus = Nothing
    Me.cmd10B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd10B.ImageOver = Nothing
    Me.cmd10B.Location = New System.Drawing.Point(274, 246)
    Me.cmd10B.Name = "cmd10B"
    Me.cmd10B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd10B.Size = New System.Drawing.Size(268, 26)
    Me.cmd10B.TabIndex = 22
    Me.cmd10B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd10B.TextEffectSize = 1.0!
    Me.cmd10B.TextFadeCycle = CType(-1, Short)
    Me.cmd10B.TextFadeSpeed = CType(10, Short)
    Me.cmd10B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd10B.UseVisualStyleBackColor = False
    Me.cmd10B.Visible = False
    '
    'cmd9B
    '
    Me.cmd9B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd9B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd9B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd9B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd9B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd9B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd9B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd9B.BorderColor = System.Drawing.Color.Red
    Me.cmd9B.Depth = CType(2, Short)
    Me.cmd9B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd9B.DropDownPicture = Nothing
    Me.cmd9B.DropDownWidth = CType(18, Short)
    Me.cmd9B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd9B.ForeColor = System.Drawing.Color.White
    Me.cmd9B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd9B.ForeColorDown = System.Drawing.Color.White
    Me.cmd9B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd9B.ForeColorOver = System.Drawing.Color.White
    Me.cmd9B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd9B.Image = Nothing
    Me.cmd9B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd9B.ImageDisabled = Nothing
    Me.cmd9B.ImageDown = Nothing
    Me.cmd9B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd9B.ImageFocus = Nothing
    Me.cmd9B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd9B.ImageOver = Nothing
    Me.cmd9B.Location = New System.Drawing.Point(274, 219)
    Me.cmd9B.Name = "cmd9B"
    Me.cmd9B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd9B.Size = New System.Drawing.Size(268, 26)
    Me.cmd9B.TabIndex = 21
    Me.cmd9B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd9B.TextEffectSize = 1.0!
    Me.cmd9B.TextFadeCycle = CType(-1, Short)
    Me.cmd9B.TextFadeSpeed = CType(10, Short)
    Me.cmd9B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd9B.UseVisualStyleBackColor = False
    Me.cmd9B.Visible = False
    '
    'cmd8B
    '
    Me.cmd8B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd8B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd8B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd8B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd8B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd8B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd8B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd8B.BorderColor = System.Drawing.Color.Red
    Me.cmd8B.Depth = CType(2, Short)
    Me.cmd8B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd8B.DropDownPicture = Nothing
    Me.cmd8B.DropDownWidth = CType(18, Short)
    Me.cmd8B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd8B.ForeColor = System.Drawing.Color.White
    Me.cmd8B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd8B.ForeColorDown = System.Drawing.Color.White
    Me.cmd8B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd8B.ForeColorOver = System.Drawing.Color.White
    Me.cmd8B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd8B.Image = Nothing
    Me.cmd8B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd8B.ImageDisabled = Nothing
    Me.cmd8B.ImageDown = Nothing
    Me.cmd8B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd8B.ImageFocus = Nothing
    Me.cmd8B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd8B.ImageOver = Nothing
    Me.cmd8B.Location = New System.Drawing.Point(274, 192)
    Me.cmd8B.Name = "cmd8B"
    Me.cmd8B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd8B.Size = New System.Drawing.Size(268, 26)
    Me.cmd8B.TabIndex = 20
    Me.cmd8B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd8B.TextEffectSize = 1.0!
    Me.cmd8B.TextFadeCycle = CType(-1, Short)
    Me.cmd8B.TextFadeSpeed = CType(10, Short)
    Me.cmd8B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd8B.UseVisualStyleBackColor = False
    Me.cmd8B.Visible = False
    '
    'cmd7B
    '
    Me.cmd7B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd7B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd7B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd7B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd7B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd7B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd7B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd7B.BorderColor = System.Drawing.Color.Red
    Me.cmd7B.Depth = CType(2, Short)
    Me.cmd7B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd7B.DropDownPicture = Nothing
    Me.cmd7B.DropDownWidth = CType(18, Short)
    Me.cmd7B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd7B.ForeColor = System.Drawing.Color.White
    Me.cmd7B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd7B.ForeColorDown = System.Drawing.Color.White
    Me.cmd7B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd7B.ForeColorOver = System.Drawing.Color.White
    Me.cmd7B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd7B.Image = Nothing
    Me.cmd7B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd7B.ImageDisabled = Nothing
    Me.cmd7B.ImageDown = Nothing
    Me.cmd7B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd7B.ImageFocus = Nothing
    Me.cmd7B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd7B.ImageOver = Nothing
    Me.cmd7B.Location = New System.Drawing.Point(274, 165)
    Me.cmd7B.Name = "cmd7B"
    Me.cmd7B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd7B.Size = New System.Drawing.Size(268, 26)
    Me.cmd7B.TabIndex = 19
    Me.cmd7B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd7B.TextEffectSize = 1.0!
    Me.cmd7B.TextFadeCycle = CType(-1, Short)
    Me.cmd7B.TextFadeSpeed = CType(10, Short)
    Me.cmd7B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd7B.UseVisualStyleBackColor = False
    Me.cmd7B.Visible = False
    '
    'cmd6B
    '
    Me.cmd6B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd6B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd6B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd6B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd6B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd6B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd6B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd6B.BorderColor = System.Drawing.Color.Red
    Me.cmd6B.Depth = CType(2, Short)
    Me.cmd6B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd6B.DropDownPicture = Nothing
    Me.cmd6B.DropDownWidth = CType(18, Short)
    Me.cmd6B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd6B.ForeColor = System.Drawing.Color.White
    Me.cmd6B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd6B.ForeColorDown = System.Drawing.Color.White
    Me.cmd6B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd6B.ForeColorOver = System.Drawing.Color.White
    Me.cmd6B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd6B.Image = Nothing
    Me.cmd6B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd6B.ImageDisabled = Nothing
    Me.cmd6B.ImageDown = Nothing
    Me.cmd6B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd6B.ImageFocus = Nothing
    Me.cmd6B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd6B.ImageOver = Nothing
    Me.cmd6B.Location = New System.Drawing.Point(274, 138)
    Me.cmd6B.Name = "cmd6B"
    Me.cmd6B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd6B.Size = New System.Drawing.Size(268, 26)
    Me.cmd6B.TabIndex = 18
    Me.cmd6B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd6B.TextEffectSize = 1.0!
    Me.cmd6B.TextFadeCycle = CType(-1, Short)
    Me.cmd6B.TextFadeSpeed = CType(10, Short)
    Me.cmd6B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd6B.UseVisualStyleBackColor = False
    Me.cmd6B.Visible = False
    '
    'cmd5B
    '
    Me.cmd5B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd5B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd5B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd5B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd5B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd5B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd5B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd5B.BorderColor = System.Drawing.Color.Red
    Me.cmd5B.Depth = CType(2, Short)
    Me.cmd5B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd5B.DropDownPicture = Nothing
    Me.cmd5B.DropDownWidth = CType(18, Short)
    Me.cmd5B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd5B.ForeColor = System.Drawing.Color.White
    Me.cmd5B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd5B.ForeColorDown = System.Drawing.Color.White
    Me.cmd5B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd5B.ForeColorOver = System.Drawing.Color.White
    Me.cmd5B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd5B.Image = Nothing
    Me.cmd5B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd5B.ImageDisabled = Nothing
    Me.cmd5B.ImageDown = Nothing
    Me.cmd5B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd5B.ImageFocus = Nothing
    Me.cmd5B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd5B.ImageOver = Nothing
    Me.cmd5B.Location = New System.Drawing.Point(274, 111)
    Me.cmd5B.Name = "cmd5B"
    Me.cmd5B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd5B.Size = New System.Drawing.Size(268, 26)
    Me.cmd5B.TabIndex = 17
    Me.cmd5B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd5B.TextEffectSize = 1.0!
    Me.cmd5B.TextFadeCycle = CType(-1, Short)
    Me.cmd5B.TextFadeSpeed = CType(10, Short)
    Me.cmd5B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd5B.UseVisualStyleBackColor = False
    Me.cmd5B.Visible = False
    '
    'cmd4B
    '
    Me.cmd4B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd4B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd4B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd4B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd4B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd4B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd4B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd4B.BorderColor = System.Drawing.Color.Red
    Me.cmd4B.Depth = CType(2, Short)
    Me.cmd4B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd4B.DropDownPicture = Nothing
    Me.cmd4B.DropDownWidth = CType(18, Short)
    Me.cmd4B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd4B.ForeColor = System.Drawing.Color.White
    Me.cmd4B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd4B.ForeColorDown = System.Drawing.Color.White
    Me.cmd4B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd4B.ForeColorOver = System.Drawing.Color.White
    Me.cmd4B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd4B.Image = Nothing
    Me.cmd4B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd4B.ImageDisabled = Nothing
    Me.cmd4B.ImageDown = Nothing
    Me.cmd4B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd4B.ImageFocus = Nothing
    Me.cmd4B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd4B.ImageOver = Nothing
    Me.cmd4B.Location = New System.Drawing.Point(274, 84)
    Me.cmd4B.Name = "cmd4B"
    Me.cmd4B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd4B.Size = New System.Drawing.Size(268, 26)
    Me.cmd4B.TabIndex = 16
    Me.cmd4B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd4B.TextEffectSize = 1.0!
    Me.cmd4B.TextFadeCycle = CType(-1, Short)
    Me.cmd4B.TextFadeSpeed = CType(10, Short)
    Me.cmd4B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd4B.UseVisualStyleBackColor = False
    Me.cmd4B.Visible = False
    '
    'cmd3B
    '
    Me.cmd3B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd3B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd3B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd3B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd3B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd3B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd3B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd3B.BorderColor = System.Drawing.Color.Red
    Me.cmd3B.Depth = CType(2, Short)
    Me.cmd3B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd3B.DropDownPicture = Nothing
    Me.cmd3B.DropDownWidth = CType(18, Short)
    Me.cmd3B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd3B.ForeColor = System.Drawing.Color.White
    Me.cmd3B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd3B.ForeColorDown = System.Drawing.Color.White
    Me.cmd3B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd3B.ForeColorOver = System.Drawing.Color.White
    Me.cmd3B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd3B.Image = Nothing
    Me.cmd3B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd3B.ImageDisabled = Nothing
    Me.cmd3B.ImageDown = Nothing
    Me.cmd3B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd3B.ImageFocus = Nothing
    Me.cmd3B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd3B.ImageOver = Nothing
    Me.cmd3B.Location = New System.Drawing.Point(274, 57)
    Me.cmd3B.Name = "cmd3B"
    Me.cmd3B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd3B.Size = New System.Drawing.Size(268, 26)
    Me.cmd3B.TabIndex = 15
    Me.cmd3B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd3B.TextEffectSize = 1.0!
    Me.cmd3B.TextFadeCycle = CType(-1, Short)
    Me.cmd3B.TextFadeSpeed = CType(10, Short)
    Me.cmd3B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd3B.UseVisualStyleBackColor = False
    Me.cmd3B.Visible = False
    '
    'cmd2B
    '
    Me.cmd2B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd2B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd2B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd2B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd2B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd2B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd2B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd2B.BorderColor = System.Drawing.Color.Red
    Me.cmd2B.Depth = CType(2, Short)
    Me.cmd2B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd2B.DropDownPicture = Nothing
    Me.cmd2B.DropDownWidth = CType(18, Short)
    Me.cmd2B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd2B.ForeColor = System.Drawing.Color.White
    Me.cmd2B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd2B.ForeColorDown = System.Drawing.Color.White
    Me.cmd2B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd2B.ForeColorOver = System.Drawing.Color.White
    Me.cmd2B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd2B.Image = Nothing
    Me.cmd2B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd2B.ImageDisabled = Nothing
    Me.cmd2B.ImageDown = Nothing
    Me.cmd2B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd2B.ImageFocus = Nothing
    Me.cmd2B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd2B.ImageOver = Nothing
    Me.cmd2B.Location = New System.Drawing.Point(274, 30)
    Me.cmd2B.Name = "cmd2B"
    Me.cmd2B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd2B.Size = New System.Drawing.Size(268, 26)
    Me.cmd2B.TabIndex = 14
    Me.cmd2B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd2B.TextEffectSize = 1.0!
    Me.cmd2B.TextFadeCycle = CType(-1, Short)
    Me.cmd2B.TextFadeSpeed = CType(10, Short)
    Me.cmd2B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd2B.UseVisualStyleBackColor = False
    Me.cmd2B.Visible = False
    '
    'cmd1B
    '
    Me.cmd1B.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd1B.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd1B.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd1B.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd1B.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd1B.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd1B.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd1B.BorderColor = System.Drawing.Color.Red
    Me.cmd1B.Depth = CType(2, Short)
    Me.cmd1B.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd1B.DropDownPicture = Nothing
    Me.cmd1B.DropDownWidth = CType(18, Short)
    Me.cmd1B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd1B.ForeColor = System.Drawing.Color.White
    Me.cmd1B.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd1B.ForeColorDown = System.Drawing.Color.White
    Me.cmd1B.ForeColorFocus = System.Drawing.Color.White
    Me.cmd1B.ForeColorOver = System.Drawing.Color.White
    Me.cmd1B.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd1B.Image = Nothing
    Me.cmd1B.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd1B.ImageDisabled = Nothing
    Me.cmd1B.ImageDown = Nothing
    Me.cmd1B.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd1B.ImageFocus = Nothing
    Me.cmd1B.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd1B.ImageOver = Nothing
    Me.cmd1B.Location = New System.Drawing.Point(274, 3)
    Me.cmd1B.Name = "cmd1B"
    Me.cmd1B.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd1B.Size = New System.Drawing.Size(268, 26)
    Me.cmd1B.TabIndex = 13
    Me.cmd1B.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd1B.TextEffectSize = 1.0!
    Me.cmd1B.TextFadeCycle = CType(-1, Short)
    Me.cmd1B.TextFadeSpeed = CType(10, Short)
    Me.cmd1B.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd1B.UseVisualStyleBackColor = False
    Me.cmd1B.Visible = False
    '
    'cmd13A
    '
    Me.cmd13A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd13A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd13A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd13A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd13A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd13A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd13A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd13A.BorderColor = System.Drawing.Color.Red
    Me.cmd13A.Depth = CType(2, Short)
    Me.cmd13A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd13A.DropDownPicture = Nothing
    Me.cmd13A.DropDownWidth = CType(18, Short)
    Me.cmd13A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd13A.ForeColor = System.Drawing.Color.White
    Me.cmd13A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd13A.ForeColorDown = System.Drawing.Color.White
    Me.cmd13A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd13A.ForeColorOver = System.Drawing.Color.White
    Me.cmd13A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd13A.Image = Nothing
    Me.cmd13A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd13A.ImageDisabled = Nothing
    Me.cmd13A.ImageDown = Nothing
    Me.cmd13A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd13A.ImageFocus = Nothing
    Me.cmd13A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd13A.ImageOver = Nothing
    Me.cmd13A.Location = New System.Drawing.Point(3, 327)
    Me.cmd13A.Name = "cmd13A"
    Me.cmd13A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd13A.Size = New System.Drawing.Size(268, 26)
    Me.cmd13A.TabIndex = 12
    Me.cmd13A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd13A.TextEffectSize = 1.0!
    Me.cmd13A.TextFadeCycle = CType(-1, Short)
    Me.cmd13A.TextFadeSpeed = CType(10, Short)
    Me.cmd13A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd13A.UseVisualStyleBackColor = False
    Me.cmd13A.Visible = False
    '
    'cmd12A
    '
    Me.cmd12A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd12A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd12A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd12A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd12A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd12A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd12A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd12A.BorderColor = System.Drawing.Color.Red
    Me.cmd12A.Depth = CType(2, Short)
    Me.cmd12A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd12A.DropDownPicture = Nothing
    Me.cmd12A.DropDownWidth = CType(18, Short)
    Me.cmd12A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd12A.ForeColor = System.Drawing.Color.White
    Me.cmd12A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd12A.ForeColorDown = System.Drawing.Color.White
    Me.cmd12A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd12A.ForeColorOver = System.Drawing.Color.White
    Me.cmd12A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd12A.Image = Nothing
    Me.cmd12A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd12A.ImageDisabled = Nothing
    Me.cmd12A.ImageDown = Nothing
    Me.cmd12A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd12A.ImageFocus = Nothing
    Me.cmd12A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd12A.ImageOver = Nothing
    Me.cmd12A.Location = New System.Drawing.Point(3, 300)
    Me.cmd12A.Name = "cmd12A"
    Me.cmd12A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd12A.Size = New System.Drawing.Size(268, 26)
    Me.cmd12A.TabIndex = 11
    Me.cmd12A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd12A.TextEffectSize = 1.0!
    Me.cmd12A.TextFadeCycle = CType(-1, Short)
    Me.cmd12A.TextFadeSpeed = CType(10, Short)
    Me.cmd12A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd12A.UseVisualStyleBackColor = False
    Me.cmd12A.Visible = False
    '
    'cmd11A
    '
    Me.cmd11A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd11A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd11A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd11A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd11A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd11A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd11A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd11A.BorderColor = System.Drawing.Color.Red
    Me.cmd11A.Depth = CType(2, Short)
    Me.cmd11A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd11A.DropDownPicture = Nothing
    Me.cmd11A.DropDownWidth = CType(18, Short)
    Me.cmd11A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd11A.ForeColor = System.Drawing.Color.White
    Me.cmd11A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd11A.ForeColorDown = System.Drawing.Color.White
    Me.cmd11A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd11A.ForeColorOver = System.Drawing.Color.White
    Me.cmd11A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd11A.Image = Nothing
    Me.cmd11A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd11A.ImageDisabled = Nothing
    Me.cmd11A.ImageDown = Nothing
    Me.cmd11A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd11A.ImageFocus = Nothing
    Me.cmd11A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd11A.ImageOver = Nothing
    Me.cmd11A.Location = New System.Drawing.Point(3, 273)
    Me.cmd11A.Name = "cmd11A"
    Me.cmd11A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd11A.Size = New System.Drawing.Size(268, 26)
    Me.cmd11A.TabIndex = 10
    Me.cmd11A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd11A.TextEffectSize = 1.0!
    Me.cmd11A.TextFadeCycle = CType(-1, Short)
    Me.cmd11A.TextFadeSpeed = CType(10, Short)
    Me.cmd11A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd11A.UseVisualStyleBackColor = False
    Me.cmd11A.Visible = False
    '
    'cmd10A
    '
    Me.cmd10A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd10A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd10A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd10A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd10A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd10A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd10A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd10A.BorderColor = System.Drawing.Color.Red
    Me.cmd10A.Depth = CType(2, Short)
    Me.cmd10A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd10A.DropDownPicture = Nothing
    Me.cmd10A.DropDownWidth = CType(18, Short)
    Me.cmd10A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd10A.ForeColor = System.Drawing.Color.White
    Me.cmd10A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd10A.ForeColorDown = System.Drawing.Color.White
    Me.cmd10A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd10A.ForeColorOver = System.Drawing.Color.White
    Me.cmd10A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd10A.Image = Nothing
    Me.cmd10A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd10A.ImageDisabled = Nothing
    Me.cmd10A.ImageDown = Nothing
    Me.cmd10A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd10A.ImageFocus = Nothing
    Me.cmd10A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd10A.ImageOver = Nothing
    Me.cmd10A.Location = New System.Drawing.Point(3, 246)
    Me.cmd10A.Name = "cmd10A"
    Me.cmd10A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd10A.Size = New System.Drawing.Size(268, 26)
    Me.cmd10A.TabIndex = 9
    Me.cmd10A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd10A.TextEffectSize = 1.0!
    Me.cmd10A.TextFadeCycle = CType(-1, Short)
    Me.cmd10A.TextFadeSpeed = CType(10, Short)
    Me.cmd10A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd10A.UseVisualStyleBackColor = False
    Me.cmd10A.Visible = False
    '
    'cmd9A
    '
    Me.cmd9A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd9A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd9A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd9A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd9A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd9A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd9A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd9A.BorderColor = System.Drawing.Color.Red
    Me.cmd9A.Depth = CType(2, Short)
    Me.cmd9A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd9A.DropDownPicture = Nothing
    Me.cmd9A.DropDownWidth = CType(18, Short)
    Me.cmd9A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd9A.ForeColor = System.Drawing.Color.White
    Me.cmd9A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd9A.ForeColorDown = System.Drawing.Color.White
    Me.cmd9A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd9A.ForeColorOver = System.Drawing.Color.White
    Me.cmd9A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd9A.Image = Nothing
    Me.cmd9A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd9A.ImageDisabled = Nothing
    Me.cmd9A.ImageDown = Nothing
    Me.cmd9A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd9A.ImageFocus = Nothing
    Me.cmd9A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd9A.ImageOver = Nothing
    Me.cmd9A.Location = New System.Drawing.Point(3, 219)
    Me.cmd9A.Name = "cmd9A"
    Me.cmd9A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd9A.Size = New System.Drawing.Size(268, 26)
    Me.cmd9A.TabIndex = 8
    Me.cmd9A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd9A.TextEffectSize = 1.0!
    Me.cmd9A.TextFadeCycle = CType(-1, Short)
    Me.cmd9A.TextFadeSpeed = CType(10, Short)
    Me.cmd9A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd9A.UseVisualStyleBackColor = False
    Me.cmd9A.Visible = False
    '
    'cmd8A
    '
    Me.cmd8A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd8A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd8A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd8A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd8A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd8A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd8A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd8A.BorderColor = System.Drawing.Color.Red
    Me.cmd8A.Depth = CType(2, Short)
    Me.cmd8A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd8A.DropDownPicture = Nothing
    Me.cmd8A.DropDownWidth = CType(18, Short)
    Me.cmd8A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd8A.ForeColor = System.Drawing.Color.White
    Me.cmd8A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd8A.ForeColorDown = System.Drawing.Color.White
    Me.cmd8A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd8A.ForeColorOver = System.Drawing.Color.White
    Me.cmd8A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd8A.Image = Nothing
    Me.cmd8A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd8A.ImageDisabled = Nothing
    Me.cmd8A.ImageDown = Nothing
    Me.cmd8A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd8A.ImageFocus = Nothing
    Me.cmd8A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd8A.ImageOver = Nothing
    Me.cmd8A.Location = New System.Drawing.Point(3, 192)
    Me.cmd8A.Name = "cmd8A"
    Me.cmd8A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd8A.Size = New System.Drawing.Size(268, 26)
    Me.cmd8A.TabIndex = 7
    Me.cmd8A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd8A.TextEffectSize = 1.0!
    Me.cmd8A.TextFadeCycle = CType(-1, Short)
    Me.cmd8A.TextFadeSpeed = CType(10, Short)
    Me.cmd8A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd8A.UseVisualStyleBackColor = False
    Me.cmd8A.Visible = False
    '
    'cmd7A
    '
    Me.cmd7A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd7A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd7A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd7A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd7A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd7A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd7A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd7A.BorderColor = System.Drawing.Color.Red
    Me.cmd7A.Depth = CType(2, Short)
    Me.cmd7A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd7A.DropDownPicture = Nothing
    Me.cmd7A.DropDownWidth = CType(18, Short)
    Me.cmd7A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd7A.ForeColor = System.Drawing.Color.White
    Me.cmd7A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd7A.ForeColorDown = System.Drawing.Color.White
    Me.cmd7A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd7A.ForeColorOver = System.Drawing.Color.White
    Me.cmd7A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd7A.Image = Nothing
    Me.cmd7A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd7A.ImageDisabled = Nothing
    Me.cmd7A.ImageDown = Nothing
    Me.cmd7A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd7A.ImageFocus = Nothing
    Me.cmd7A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd7A.ImageOver = Nothing
    Me.cmd7A.Location = New System.Drawing.Point(3, 165)
    Me.cmd7A.Name = "cmd7A"
    Me.cmd7A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd7A.Size = New System.Drawing.Size(268, 26)
    Me.cmd7A.TabIndex = 6
    Me.cmd7A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd7A.TextEffectSize = 1.0!
    Me.cmd7A.TextFadeCycle = CType(-1, Short)
    Me.cmd7A.TextFadeSpeed = CType(10, Short)
    Me.cmd7A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd7A.UseVisualStyleBackColor = False
    Me.cmd7A.Visible = False
    '
    'cmd6A
    '
    Me.cmd6A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd6A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd6A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd6A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd6A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd6A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd6A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd6A.BorderColor = System.Drawing.Color.Red
    Me.cmd6A.Depth = CType(2, Short)
    Me.cmd6A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd6A.DropDownPicture = Nothing
    Me.cmd6A.DropDownWidth = CType(18, Short)
    Me.cmd6A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd6A.ForeColor = System.Drawing.Color.White
    Me.cmd6A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd6A.ForeColorDown = System.Drawing.Color.White
    Me.cmd6A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd6A.ForeColorOver = System.Drawing.Color.White
    Me.cmd6A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd6A.Image = Nothing
    Me.cmd6A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd6A.ImageDisabled = Nothing
    Me.cmd6A.ImageDown = Nothing
    Me.cmd6A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd6A.ImageFocus = Nothing
    Me.cmd6A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd6A.ImageOver = Nothing
    Me.cmd6A.Location = New System.Drawing.Point(3, 138)
    Me.cmd6A.Name = "cmd6A"
    Me.cmd6A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd6A.Size = New System.Drawing.Size(268, 26)
    Me.cmd6A.TabIndex = 5
    Me.cmd6A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd6A.TextEffectSize = 1.0!
    Me.cmd6A.TextFadeCycle = CType(-1, Short)
    Me.cmd6A.TextFadeSpeed = CType(10, Short)
    Me.cmd6A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd6A.UseVisualStyleBackColor = False
    Me.cmd6A.Visible = False
    '
    'cmd5A
    '
    Me.cmd5A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd5A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd5A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd5A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd5A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd5A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd5A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd5A.BorderColor = System.Drawing.Color.Red
    Me.cmd5A.Depth = CType(2, Short)
    Me.cmd5A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd5A.DropDownPicture = Nothing
    Me.cmd5A.DropDownWidth = CType(18, Short)
    Me.cmd5A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd5A.ForeColor = System.Drawing.Color.White
    Me.cmd5A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd5A.ForeColorDown = System.Drawing.Color.White
    Me.cmd5A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd5A.ForeColorOver = System.Drawing.Color.White
    Me.cmd5A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd5A.Image = Nothing
    Me.cmd5A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd5A.ImageDisabled = Nothing
    Me.cmd5A.ImageDown = Nothing
    Me.cmd5A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd5A.ImageFocus = Nothing
    Me.cmd5A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd5A.ImageOver = Nothing
    Me.cmd5A.Location = New System.Drawing.Point(3, 111)
    Me.cmd5A.Name = "cmd5A"
    Me.cmd5A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd5A.Size = New System.Drawing.Size(268, 26)
    Me.cmd5A.TabIndex = 4
    Me.cmd5A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd5A.TextEffectSize = 1.0!
    Me.cmd5A.TextFadeCycle = CType(-1, Short)
    Me.cmd5A.TextFadeSpeed = CType(10, Short)
    Me.cmd5A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd5A.UseVisualStyleBackColor = False
    Me.cmd5A.Visible = False
    '
    'cmd4A
    '
    Me.cmd4A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd4A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd4A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd4A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd4A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd4A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd4A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd4A.BorderColor = System.Drawing.Color.Red
    Me.cmd4A.Depth = CType(2, Short)
    Me.cmd4A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd4A.DropDownPicture = Nothing
    Me.cmd4A.DropDownWidth = CType(18, Short)
    Me.cmd4A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd4A.ForeColor = System.Drawing.Color.White
    Me.cmd4A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd4A.ForeColorDown = System.Drawing.Color.White
    Me.cmd4A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd4A.ForeColorOver = System.Drawing.Color.White
    Me.cmd4A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd4A.Image = Nothing
    Me.cmd4A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd4A.ImageDisabled = Nothing
    Me.cmd4A.ImageDown = Nothing
    Me.cmd4A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd4A.ImageFocus = Nothing
    Me.cmd4A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd4A.ImageOver = Nothing
    Me.cmd4A.Location = New System.Drawing.Point(3, 84)
    Me.cmd4A.Name = "cmd4A"
    Me.cmd4A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd4A.Size = New System.Drawing.Size(268, 26)
    Me.cmd4A.TabIndex = 3
    Me.cmd4A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd4A.TextEffectSize = 1.0!
    Me.cmd4A.TextFadeCycle = CType(-1, Short)
    Me.cmd4A.TextFadeSpeed = CType(10, Short)
    Me.cmd4A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd4A.UseVisualStyleBackColor = False
    Me.cmd4A.Visible = False
    '
    'cmd3A
    '
    Me.cmd3A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd3A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd3A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd3A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd3A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd3A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd3A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd3A.BorderColor = System.Drawing.Color.Red
    Me.cmd3A.Depth = CType(2, Short)
    Me.cmd3A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd3A.DropDownPicture = Nothing
    Me.cmd3A.DropDownWidth = CType(18, Short)
    Me.cmd3A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd3A.ForeColor = System.Drawing.Color.White
    Me.cmd3A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd3A.ForeColorDown = System.Drawing.Color.White
    Me.cmd3A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd3A.ForeColorOver = System.Drawing.Color.White
    Me.cmd3A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd3A.Image = Nothing
    Me.cmd3A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd3A.ImageDisabled = Nothing
    Me.cmd3A.ImageDown = Nothing
    Me.cmd3A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd3A.ImageFocus = Nothing
    Me.cmd3A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd3A.ImageOver = Nothing
    Me.cmd3A.Location = New System.Drawing.Point(3, 57)
    Me.cmd3A.Name = "cmd3A"
    Me.cmd3A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd3A.Size = New System.Drawing.Size(268, 26)
    Me.cmd3A.TabIndex = 2
    Me.cmd3A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd3A.TextEffectSize = 1.0!
    Me.cmd3A.TextFadeCycle = CType(-1, Short)
    Me.cmd3A.TextFadeSpeed = CType(10, Short)
    Me.cmd3A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd3A.UseVisualStyleBackColor = False
    Me.cmd3A.Visible = False
    '
    'cmd2A
    '
    Me.cmd2A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd2A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd2A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd2A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd2A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd2A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd2A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd2A.BorderColor = System.Drawing.Color.Red
    Me.cmd2A.Depth = CType(2, Short)
    Me.cmd2A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd2A.DropDownPicture = Nothing
    Me.cmd2A.DropDownWidth = CType(18, Short)
    Me.cmd2A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd2A.ForeColor = System.Drawing.Color.White
    Me.cmd2A.ForeColorDisabled = System.Drawing.Color.Gray
    Me.cmd2A.ForeColorDown = System.Drawing.Color.White
    Me.cmd2A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd2A.ForeColorOver = System.Drawing.Color.White
    Me.cmd2A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd2A.Image = Nothing
    Me.cmd2A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd2A.ImageDisabled = Nothing
    Me.cmd2A.ImageDown = Nothing
    Me.cmd2A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd2A.ImageFocus = Nothing
    Me.cmd2A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd2A.ImageOver = Nothing
    Me.cmd2A.Location = New System.Drawing.Point(3, 30)
    Me.cmd2A.Name = "cmd2A"
    Me.cmd2A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd2A.Size = New System.Drawing.Size(268, 26)
    Me.cmd2A.TabIndex = 1
    Me.cmd2A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd2A.TextEffectSize = 1.0!
    Me.cmd2A.TextFadeCycle = CType(-1, Short)
    Me.cmd2A.TextFadeSpeed = CType(10, Short)
    Me.cmd2A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd2A.UseVisualStyleBackColor = False
    Me.cmd2A.Visible = False
    '
    'cmd1A
    '
    Me.cmd1A.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecNoBorderOpaque
    Me.cmd1A.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.cmd1A.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
    Me.cmd1A.BackColorDown = System.Drawing.Color.DarkSlateBlue
    Me.cmd1A.BackColorFocus = System.Drawing.Color.DarkSlateBlue
    Me.cmd1A.BackColorOver = System.Drawing.Color.DarkSlateBlue
    Me.cmd1A.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmd1A.BorderColor = System.Drawing.Color.Red
    Me.cmd1A.Depth = CType(2, Short)
    Me.cmd1A.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDoNothing
    Me.cmd1A.DropDownPicture = Nothing
    Me.cmd1A.DropDownWidth = CType(18, Short)
    Me.cmd1A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmd1A.ForeColor = System.Drawing.Color.White
    Me.cmd1A.ForeColorDisabled = System.Drawing.Color.White
    Me.cmd1A.ForeColorDown = System.Drawing.Color.White
    Me.cmd1A.ForeColorFocus = System.Drawing.Color.White
    Me.cmd1A.ForeColorOver = System.Drawing.Color.White
    Me.cmd1A.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmd1A.Image = Nothing
    Me.cmd1A.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmd1A.ImageDisabled = Nothing
    Me.cmd1A.ImageDown = Nothing
    Me.cmd1A.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
    Me.cmd1A.ImageFocus = Nothing
    Me.cmd1A.ImageOffset = New System.Drawing.Point(3, 0)
    Me.cmd1A.ImageOver = Nothing
    Me.cmd1A.Location = New System.Drawing.Point(3, 3)
    Me.cmd1A.Name = "cmd1A"
    Me.cmd1A.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.cmd1A.Size = New System.Drawing.Size(268, 26)
    Me.cmd1A.TabIndex = 0
    Me.cmd1A.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
    Me.cmd1A.TextEffectSize = 1.0!
    Me.cmd1A.TextFadeCycle = CType(-1, Short)
    Me.cmd1A.TextFadeSpeed = CType(10, Short)
    Me.cmd1A.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmd1A.UseVisualStyleBackColor = False
    Me.cmd1A.Visible = False
    '
    'lblTitulo
    '
    Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
    Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitulo.ForeColor = System.Drawing.Color.White
    Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
    Me.lblTitulo.Name = "lblTitulo"
    Me.lblTitulo.Size = New System.Drawing.Size(546, 44)
    Me.lblTitulo.TabIndex = 56
    Me.lblTitulo.Text = "Ajuda"
    Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'frmTeclasAtalho
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.DarkSlateBlue
    Me.ClientSize = New System.Drawing.Size(547, 485)
    Me.Controls.Add(Me.lblTitulo)
    Me.Controls.Add(Me.pnItens)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTeclasAtalho"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Teclas de Atalho"
    Me.pnItens.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
