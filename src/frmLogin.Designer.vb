<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.txtOperador = New TextBox.Net.TextBoxEx()
        Me.txtSenha = New TextBox.Net.TextBoxEx()
        Me.cmdFechar = New Namtuk.MyCommandButtonNET()
        Me.cmdOK = New Namtuk.MyCommandButtonNET()
        Me.lblSincronizando = New Namtuk.MyCommandButtonNET()
        Me.lblAguardandoCodigoDeBarras = New Namtuk.MyCommandButtonNET()
        Me.TimerLeitorSerial = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'txtOperador
        '
        Me.txtOperador.Aver = ""
        Me.txtOperador.BackColor = System.Drawing.SystemColors.Window
        Me.txtOperador.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOperador.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtOperador.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtOperador.Base = Nothing
        Me.txtOperador.CampoTela = "1"
        Me.txtOperador.CasasDecimais = CType(0, Byte)
        Me.txtOperador.DBCampo = ""
        Me.txtOperador.Existe = False
        Me.txtOperador.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperador.ListaPesquisa = ""
        Me.txtOperador.Location = New System.Drawing.Point(259, 26)
        Me.txtOperador.Mascara = ""
        Me.txtOperador.MaxLength = 12
        Me.txtOperador.MinLength = 0
        Me.txtOperador.Name = "txtOperador"
        Me.txtOperador.Obrigatorio = False
        Me.txtOperador.PermiteNegativo = False
        Me.txtOperador.Service = Nothing
        Me.txtOperador.SimularEnter = True
        Me.txtOperador.Size = New System.Drawing.Size(92, 22)
        Me.txtOperador.Sql = "Select * from T Where Codigo = ?"
        Me.txtOperador.SQLite = False
        Me.txtOperador.Tabela = Nothing
        Me.txtOperador.TabIndex = 0
        Me.txtOperador.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tcFirebirdInteger
        Me.txtOperador.txtNome = Nothing
        Me.txtOperador.ValorPadrao = ""
        Me.txtOperador.Value = ""
        '
        'txtSenha
        '
        Me.txtSenha.Aver = ""
        Me.txtSenha.BackColor = System.Drawing.SystemColors.Window
        Me.txtSenha.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSenha.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtSenha.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtSenha.Base = Nothing
        Me.txtSenha.CampoTela = "1"
        Me.txtSenha.CasasDecimais = CType(0, Byte)
        Me.txtSenha.DBCampo = ""
        Me.txtSenha.Existe = False
        Me.txtSenha.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenha.ListaPesquisa = ""
        Me.txtSenha.Location = New System.Drawing.Point(259, 55)
        Me.txtSenha.Mascara = ""
        Me.txtSenha.MaxLength = 0
        Me.txtSenha.MinLength = 0
        Me.txtSenha.Name = "txtSenha"
        Me.txtSenha.Obrigatorio = False
        Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSenha.PermiteNegativo = False
        Me.txtSenha.Service = Nothing
        Me.txtSenha.SimularEnter = True
        Me.txtSenha.Size = New System.Drawing.Size(92, 22)
        Me.txtSenha.Sql = "Select * from T Where Codigo = ?"
        Me.txtSenha.SQLite = False
        Me.txtSenha.Tabela = Nothing
        Me.txtSenha.TabIndex = 1
        Me.txtSenha.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tcFirebirdInteger
        Me.txtSenha.txtNome = Nothing
        Me.txtSenha.ValorPadrao = ""
        Me.txtSenha.Value = ""
        '
        'cmdFechar
        '
        Me.cmdFechar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdFechar.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdFechar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdFechar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdFechar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdFechar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdFechar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdFechar.Depth = CType(2, Short)
        Me.cmdFechar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
        Me.cmdFechar.DropDownPicture = Nothing
        Me.cmdFechar.DropDownWidth = CType(18, Short)
        Me.cmdFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdFechar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdFechar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdFechar.Image = Global.CaldaRio.My.Resources.Resources.Fechar_24
        Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFechar.ImageDisabled = Nothing
        Me.cmdFechar.ImageDown = Nothing
        Me.cmdFechar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdFechar.ImageFocus = Nothing
        Me.cmdFechar.ImageOffset = New System.Drawing.Point(2, -1)
        Me.cmdFechar.ImageOver = Nothing
        Me.cmdFechar.Location = New System.Drawing.Point(264, 129)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdFechar.Size = New System.Drawing.Size(87, 29)
        Me.cmdFechar.TabIndex = 5
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdFechar.TextEffectSize = 1.0!
        Me.cmdFechar.TextFadeCycle = CType(-1, Short)
        Me.cmdFechar.TextFadeSpeed = CType(10, Short)
        Me.cmdFechar.TextOffset = New System.Drawing.Point(6, 0)
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdOK.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdOK.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdOK.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdOK.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdOK.Depth = CType(2, Short)
        Me.cmdOK.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
        Me.cmdOK.DropDownPicture = Nothing
        Me.cmdOK.DropDownWidth = CType(18, Short)
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdOK.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdOK.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdOK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdOK.Image = Global.CaldaRio.My.Resources.Resources.OK_24
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImageDisabled = Nothing
        Me.cmdOK.ImageDown = Nothing
        Me.cmdOK.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdOK.ImageFocus = Nothing
        Me.cmdOK.ImageOffset = New System.Drawing.Point(4, 0)
        Me.cmdOK.ImageOver = Nothing
        Me.cmdOK.Location = New System.Drawing.Point(173, 129)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 29)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdOK.TextEffectSize = 1.0!
        Me.cmdOK.TextFadeCycle = CType(-1, Short)
        Me.cmdOK.TextFadeSpeed = CType(10, Short)
        Me.cmdOK.TextOffset = New System.Drawing.Point(6, 0)
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblSincronizando
        '
        Me.lblSincronizando.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSincronizando.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.lblSincronizando.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecButton
        Me.lblSincronizando.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lblSincronizando.BackColorDisabled = System.Drawing.Color.DeepSkyBlue
        Me.lblSincronizando.BackColorDown = System.Drawing.Color.DeepSkyBlue
        Me.lblSincronizando.BackColorFocus = System.Drawing.Color.DeepSkyBlue
        Me.lblSincronizando.BackColorOver = System.Drawing.Color.DeepSkyBlue
        Me.lblSincronizando.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblSincronizando.BorderColor = System.Drawing.SystemColors.Highlight
        Me.lblSincronizando.Depth = CType(2, Short)
        Me.lblSincronizando.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseEnter
        Me.lblSincronizando.DropDownPicture = Nothing
        Me.lblSincronizando.DropDownWidth = CType(18, Short)
        Me.lblSincronizando.Enabled = False
        Me.lblSincronizando.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSincronizando.ForeColor = System.Drawing.Color.White
        Me.lblSincronizando.ForeColorDisabled = System.Drawing.Color.White
        Me.lblSincronizando.ForeColorDown = System.Drawing.Color.White
        Me.lblSincronizando.ForeColorFocus = System.Drawing.Color.White
        Me.lblSincronizando.ForeColorOver = System.Drawing.Color.White
        Me.lblSincronizando.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblSincronizando.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.ecGradientVertical
        Me.lblSincronizando.Image = Nothing
        Me.lblSincronizando.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSincronizando.ImageDisabled = Nothing
        Me.lblSincronizando.ImageDown = Nothing
        Me.lblSincronizando.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.lblSincronizando.ImageFocus = Nothing
        Me.lblSincronizando.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lblSincronizando.ImageOver = Nothing
        Me.lblSincronizando.Location = New System.Drawing.Point(173, 110)
        Me.lblSincronizando.Name = "lblSincronizando"
        Me.lblSincronizando.ShowFocus = False
        Me.lblSincronizando.Size = New System.Drawing.Size(178, 18)
        Me.lblSincronizando.TabIndex = 58
        Me.lblSincronizando.TabStop = False
        Me.lblSincronizando.Text = "Sincronizando..."
        Me.lblSincronizando.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.lblSincronizando.TextEffectSize = 1.5!
        Me.lblSincronizando.TextFadeCycle = CType(-1, Short)
        Me.lblSincronizando.TextFadeSpeed = CType(10, Short)
        Me.lblSincronizando.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblSincronizando.UseVisualStyleBackColor = False
        Me.lblSincronizando.Visible = False
        '
        'lblAguardandoCodigoDeBarras
        '
        Me.lblAguardandoCodigoDeBarras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAguardandoCodigoDeBarras.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.lblAguardandoCodigoDeBarras.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecButton
        Me.lblAguardandoCodigoDeBarras.BackColor = System.Drawing.Color.Yellow
        Me.lblAguardandoCodigoDeBarras.BackColorDisabled = System.Drawing.Color.DeepSkyBlue
        Me.lblAguardandoCodigoDeBarras.BackColorDown = System.Drawing.Color.DeepSkyBlue
        Me.lblAguardandoCodigoDeBarras.BackColorFocus = System.Drawing.Color.DeepSkyBlue
        Me.lblAguardandoCodigoDeBarras.BackColorOver = System.Drawing.Color.DeepSkyBlue
        Me.lblAguardandoCodigoDeBarras.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblAguardandoCodigoDeBarras.BorderColor = System.Drawing.SystemColors.Highlight
        Me.lblAguardandoCodigoDeBarras.Depth = CType(2, Short)
        Me.lblAguardandoCodigoDeBarras.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseEnter
        Me.lblAguardandoCodigoDeBarras.DropDownPicture = Nothing
        Me.lblAguardandoCodigoDeBarras.DropDownWidth = CType(18, Short)
        Me.lblAguardandoCodigoDeBarras.Enabled = False
        Me.lblAguardandoCodigoDeBarras.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAguardandoCodigoDeBarras.ForeColor = System.Drawing.Color.Black
        Me.lblAguardandoCodigoDeBarras.ForeColorDisabled = System.Drawing.Color.Black
        Me.lblAguardandoCodigoDeBarras.ForeColorDown = System.Drawing.Color.Black
        Me.lblAguardandoCodigoDeBarras.ForeColorFocus = System.Drawing.Color.Black
        Me.lblAguardandoCodigoDeBarras.ForeColorOver = System.Drawing.Color.Black
        Me.lblAguardandoCodigoDeBarras.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblAguardandoCodigoDeBarras.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.ecGradientVertical
        Me.lblAguardandoCodigoDeBarras.Image = Nothing
        Me.lblAguardandoCodigoDeBarras.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAguardandoCodigoDeBarras.ImageDisabled = Nothing
        Me.lblAguardandoCodigoDeBarras.ImageDown = Nothing
        Me.lblAguardandoCodigoDeBarras.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.lblAguardandoCodigoDeBarras.ImageFocus = Nothing
        Me.lblAguardandoCodigoDeBarras.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lblAguardandoCodigoDeBarras.ImageOver = Nothing
        Me.lblAguardandoCodigoDeBarras.Location = New System.Drawing.Point(87, 28)
        Me.lblAguardandoCodigoDeBarras.Name = "lblAguardandoCodigoDeBarras"
        Me.lblAguardandoCodigoDeBarras.ShowFocus = False
        Me.lblAguardandoCodigoDeBarras.Size = New System.Drawing.Size(170, 18)
        Me.lblAguardandoCodigoDeBarras.TabIndex = 59
        Me.lblAguardandoCodigoDeBarras.TabStop = False
        Me.lblAguardandoCodigoDeBarras.Text = "Informe o cód. de barras"
        Me.lblAguardandoCodigoDeBarras.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.lblAguardandoCodigoDeBarras.TextEffectSize = 1.5!
        Me.lblAguardandoCodigoDeBarras.TextFadeCycle = CType(-1, Short)
        Me.lblAguardandoCodigoDeBarras.TextFadeSpeed = CType(10, Short)
        Me.lblAguardandoCodigoDeBarras.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblAguardandoCodigoDeBarras.UseVisualStyleBackColor = False
        Me.lblAguardandoCodigoDeBarras.Visible = False
        '
        'TimerLeitorSerial
        '
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(365, 170)
        Me.Controls.Add(Me.lblAguardandoCodigoDeBarras)
        Me.Controls.Add(Me.lblSincronizando)
        Me.Controls.Add(Me.txtSenha)
        Me.Controls.Add(Me.txtOperador)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login PDV"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdOK As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdFechar As Namtuk.MyCommandButtonNET
    Friend WithEvents txtOperador As TextBox.Net.TextBoxEx
    Friend WithEvents txtSenha As TextBox.Net.TextBoxEx
    Friend WithEvents lblSincronizando As Namtuk.MyCommandButtonNET
    Friend WithEvents lblAguardandoCodigoDeBarras As Namtuk.MyCommandButtonNET
    Friend WithEvents TimerLeitorSerial As System.Windows.Forms.Timer
End Class
