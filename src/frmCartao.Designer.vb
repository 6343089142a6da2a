<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCartao
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.cmdOK = New Namtuk.MyCommandButtonNET()
		Me.cmdFechar = New Namtuk.MyCommandButtonNET()
		Me.lstTEF = New System.Windows.Forms.ListBox()
		Me.txtCondicao = New System.Windows.Forms.Label()
		Me.txtValor = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdOK
		'
		Me.cmdOK.Appearance = CType(8, Namtuk.MyCommandButtonNET.ecAppearance)
		Me.cmdOK.AppearanceMode = CType(0, Namtuk.MyCommandButtonNET.ecAppearanceMode)
		Me.cmdOK.AppearanceTheme = CType(0, Namtuk.MyCommandButtonNET.ecAppearanceThemes)
		Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.cmdOK.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.cmdOK.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
		Me.cmdOK.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.cmdOK.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
		Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.cmdOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
		Me.cmdOK.BorderDrawEvent = CType(0, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.DefaultThemes = CType(1, Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault)
		Me.cmdOK.Depth = CType(2, Short)
		Me.cmdOK.DepthEvent = CType(3, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.DepthMode = CType(0, Namtuk.MyCommandButtonNET.ecDepthMode)
		Me.cmdOK.DropDownPicture = Nothing
		Me.cmdOK.DropDownWidth = CType(18, Short)
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.ForeColorDisabled = System.Drawing.SystemColors.GrayText
		Me.cmdOK.ForeColorDown = System.Drawing.SystemColors.ControlText
		Me.cmdOK.ForeColorFocus = System.Drawing.SystemColors.ControlText
		Me.cmdOK.ForeColorOver = System.Drawing.SystemColors.HotTrack
		Me.cmdOK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdOK.GradientType = CType(0, Namtuk.MyCommandButtonNET.ecGradientType)
		Me.cmdOK.Image = My.Resources.Resources.OK_24
		Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdOK.ImageDisabled = Nothing
		Me.cmdOK.ImageDisabledFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdOK.ImageDown = Nothing
		Me.cmdOK.ImageDownFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdOK.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
		Me.cmdOK.ImageEffectEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.ImageFocus = Nothing
		Me.cmdOK.ImageFocusFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdOK.ImageOffset = New System.Drawing.Point(5, 0)
		Me.cmdOK.ImageOver = Nothing
		Me.cmdOK.ImageOverFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdOK.Location = New System.Drawing.Point(40, 164)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(77, 29)
		Me.cmdOK.SoundEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.SoundSystem = CType(1, Namtuk.MyCommandButtonNET.ecSoundSystem)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "OK"
		Me.cmdOK.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
		Me.cmdOK.TextEffectEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.TextEffectSize = 1.0!
		Me.cmdOK.TextFadeCycle = CType(-1, Short)
		Me.cmdOK.TextFadeEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdOK.TextFadeSpeed = CType(10, Short)
		Me.cmdOK.TextOffset = New System.Drawing.Point(7, 0)
		Me.cmdOK.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
		Me.cmdOK.ToolTipStyle = CType(1, Namtuk.MyCommandButtonNET.emTooltipStyle)
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.Appearance = CType(8, Namtuk.MyCommandButtonNET.ecAppearance)
		Me.cmdFechar.AppearanceMode = CType(0, Namtuk.MyCommandButtonNET.ecAppearanceMode)
		Me.cmdFechar.AppearanceTheme = CType(0, Namtuk.MyCommandButtonNET.ecAppearanceThemes)
		Me.cmdFechar.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.cmdFechar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.cmdFechar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
		Me.cmdFechar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
		Me.cmdFechar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
		Me.cmdFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.cmdFechar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
		Me.cmdFechar.BorderDrawEvent = CType(0, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.DefaultThemes = CType(1, Namtuk.MyCommandButtonNET.ecAppearanceThemesDefault)
		Me.cmdFechar.Depth = CType(2, Short)
		Me.cmdFechar.DepthEvent = CType(3, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.DepthMode = CType(0, Namtuk.MyCommandButtonNET.ecDepthMode)
		Me.cmdFechar.DropDownPicture = Nothing
		Me.cmdFechar.DropDownWidth = CType(18, Short)
		Me.cmdFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
		Me.cmdFechar.ForeColorDown = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.ForeColorFocus = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.ForeColorOver = System.Drawing.SystemColors.HotTrack
		Me.cmdFechar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
		Me.cmdFechar.GradientType = CType(0, Namtuk.MyCommandButtonNET.ecGradientType)
		Me.cmdFechar.Image = My.Resources.Resources.Fechar_24
		Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdFechar.ImageDisabled = Nothing
		Me.cmdFechar.ImageDisabledFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdFechar.ImageDown = Nothing
		Me.cmdFechar.ImageDownFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdFechar.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
		Me.cmdFechar.ImageEffectEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.ImageFocus = Nothing
		Me.cmdFechar.ImageFocusFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdFechar.ImageOffset = New System.Drawing.Point(3, 0)
		Me.cmdFechar.ImageOver = My.Resources.Resources.Fechar_24
		Me.cmdFechar.ImageOverFilter = CType(0, Namtuk.MyCommandButtonNET.ecImageFilter)
		Me.cmdFechar.Location = New System.Drawing.Point(123, 164)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.cmdFechar.Size = New System.Drawing.Size(83, 29)
		Me.cmdFechar.SoundEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.SoundSystem = CType(1, Namtuk.MyCommandButtonNET.ecSoundSystem)
		Me.cmdFechar.TabIndex = 4
		Me.cmdFechar.TabStop = False
		Me.cmdFechar.Text = "Fechar"
		Me.cmdFechar.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
		Me.cmdFechar.TextEffectEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.TextEffectSize = 1.0!
		Me.cmdFechar.TextFadeCycle = CType(-1, Short)
		Me.cmdFechar.TextFadeEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
		Me.cmdFechar.TextFadeSpeed = CType(10, Short)
		Me.cmdFechar.TextOffset = New System.Drawing.Point(7, 0)
		Me.cmdFechar.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
		Me.cmdFechar.ToolTipStyle = CType(1, Namtuk.MyCommandButtonNET.emTooltipStyle)
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'lstTEF
		'
		Me.lstTEF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTEF.FormattingEnabled = True
		Me.lstTEF.ItemHeight = 16
		Me.lstTEF.Location = New System.Drawing.Point(14, 54)
		Me.lstTEF.Name = "lstTEF"
		Me.lstTEF.Size = New System.Drawing.Size(192, 100)
		Me.lstTEF.TabIndex = 5
		'
		'txtCondicao
		'
		Me.txtCondicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCondicao.ForeColor = System.Drawing.Color.Blue
		Me.txtCondicao.Location = New System.Drawing.Point(11, 6)
		Me.txtCondicao.Name = "txtCondicao"
		Me.txtCondicao.Size = New System.Drawing.Size(285, 19)
		Me.txtCondicao.TabIndex = 6
		Me.txtCondicao.Text = "Condição de Pgto"
		'
		'txtValor
		'
		Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValor.ForeColor = System.Drawing.Color.Blue
		Me.txtValor.Location = New System.Drawing.Point(12, 32)
		Me.txtValor.Name = "txtValor"
		Me.txtValor.Size = New System.Drawing.Size(175, 19)
		Me.txtValor.TabIndex = 7
		Me.txtValor.Text = "Valor"
		'
		'frmCartao
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(227, 205)
		Me.Controls.Add(Me.txtValor)
		Me.Controls.Add(Me.txtCondicao)
		Me.Controls.Add(Me.lstTEF)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdFechar)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCartao"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Selecione TEF"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents cmdOK As Namtuk.MyCommandButtonNET
	Friend WithEvents cmdFechar As Namtuk.MyCommandButtonNET
	Friend WithEvents lstTEF As ListBox
	Friend WithEvents txtCondicao As Label
	Friend WithEvents txtValor As Label
#End Region
End Class
