<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTEFLeCampoBoleto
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCampo = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtT1 = New TextBox.Net.TextBoxEx()
        Me.txtT2 = New TextBox.Net.TextBoxEx()
        Me.txtT3 = New TextBox.Net.TextBoxEx()
        Me.txtC1 = New TextBox.Net.TextBoxEx()
        Me.txtT4 = New TextBox.Net.TextBoxEx()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTefDedicado = New Namtuk.MyCommandButtonNET()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Barra:"
        '
        'txtCampo
        '
        Me.txtCampo.Aver = ""
        Me.txtCampo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCampo.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCampo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCampo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCampo.Base = Nothing
        Me.txtCampo.CampoTela = "1"
        Me.txtCampo.CasasDecimais = CType(0, Byte)
        Me.txtCampo.DBCampo = ""
        Me.txtCampo.Existe = False
        Me.txtCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampo.ListaPesquisa = ""
        Me.txtCampo.Location = New System.Drawing.Point(51, 86)
        Me.txtCampo.Mascara = ""
        Me.txtCampo.MinLength = 0
        Me.txtCampo.Name = "txtCampo"
        Me.txtCampo.Obrigatorio = False
        Me.txtCampo.PermiteNegativo = False
        Me.txtCampo.Service = Nothing
        Me.txtCampo.SimularEnter = True
        Me.txtCampo.Size = New System.Drawing.Size(526, 20)
        Me.txtCampo.Sql = "Select * from T Where Codigo = ?"
        Me.txtCampo.SQLite = False
        Me.txtCampo.Tabela = Nothing
        Me.txtCampo.TabIndex = 0
        Me.txtCampo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.NormalConst
        Me.txtCampo.txtNome = Nothing
        Me.txtCampo.ValorPadrao = ""
        Me.txtCampo.Value = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Linha Digitável:"
        '
        'txtT1
        '
        Me.txtT1.Aver = ""
        Me.txtT1.BackColor = System.Drawing.SystemColors.Window
        Me.txtT1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtT1.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtT1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtT1.Base = Nothing
        Me.txtT1.CampoTela = "1"
        Me.txtT1.CasasDecimais = CType(0, Byte)
        Me.txtT1.DBCampo = ""
        Me.txtT1.Existe = False
        Me.txtT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtT1.ListaPesquisa = ""
        Me.txtT1.Location = New System.Drawing.Point(96, 134)
        Me.txtT1.Mascara = ""
        Me.txtT1.MaxLength = 10
        Me.txtT1.MinLength = 0
        Me.txtT1.Name = "txtT1"
        Me.txtT1.Obrigatorio = False
        Me.txtT1.PermiteNegativo = False
        Me.txtT1.Service = Nothing
        Me.txtT1.SimularEnter = True
        Me.txtT1.Size = New System.Drawing.Size(111, 20)
        Me.txtT1.Sql = "Select * from T Where Codigo = ?"
        Me.txtT1.SQLite = False
        Me.txtT1.Tabela = Nothing
        Me.txtT1.TabIndex = 1
        Me.txtT1.Text = "0"
        Me.txtT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtT1.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.InteiroConst
        Me.txtT1.txtNome = Nothing
        Me.txtT1.ValorPadrao = "0"
        Me.txtT1.Value = "0"
        '
        'txtT2
        '
        Me.txtT2.Aver = ""
        Me.txtT2.BackColor = System.Drawing.SystemColors.Window
        Me.txtT2.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtT2.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtT2.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtT2.Base = Nothing
        Me.txtT2.CampoTela = "1"
        Me.txtT2.CasasDecimais = CType(0, Byte)
        Me.txtT2.DBCampo = ""
        Me.txtT2.Existe = False
        Me.txtT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtT2.ListaPesquisa = ""
        Me.txtT2.Location = New System.Drawing.Point(213, 134)
        Me.txtT2.Mascara = ""
        Me.txtT2.MaxLength = 11
        Me.txtT2.MinLength = 0
        Me.txtT2.Name = "txtT2"
        Me.txtT2.Obrigatorio = False
        Me.txtT2.PermiteNegativo = False
        Me.txtT2.Service = Nothing
        Me.txtT2.SimularEnter = True
        Me.txtT2.Size = New System.Drawing.Size(111, 20)
        Me.txtT2.Sql = "Select * from T Where Codigo = ?"
        Me.txtT2.SQLite = False
        Me.txtT2.Tabela = Nothing
        Me.txtT2.TabIndex = 2
        Me.txtT2.Text = "0"
        Me.txtT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtT2.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.InteiroConst
        Me.txtT2.txtNome = Nothing
        Me.txtT2.ValorPadrao = "0"
        Me.txtT2.Value = "0"
        '
        'txtT3
        '
        Me.txtT3.Aver = ""
        Me.txtT3.BackColor = System.Drawing.SystemColors.Window
        Me.txtT3.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtT3.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtT3.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtT3.Base = Nothing
        Me.txtT3.CampoTela = "1"
        Me.txtT3.CasasDecimais = CType(0, Byte)
        Me.txtT3.DBCampo = ""
        Me.txtT3.Existe = False
        Me.txtT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtT3.ListaPesquisa = ""
        Me.txtT3.Location = New System.Drawing.Point(330, 134)
        Me.txtT3.Mascara = ""
        Me.txtT3.MaxLength = 11
        Me.txtT3.MinLength = 0
        Me.txtT3.Name = "txtT3"
        Me.txtT3.Obrigatorio = False
        Me.txtT3.PermiteNegativo = False
        Me.txtT3.Service = Nothing
        Me.txtT3.SimularEnter = True
        Me.txtT3.Size = New System.Drawing.Size(111, 20)
        Me.txtT3.Sql = "Select * from T Where Codigo = ?"
        Me.txtT3.SQLite = False
        Me.txtT3.Tabela = Nothing
        Me.txtT3.TabIndex = 3
        Me.txtT3.Text = "0"
        Me.txtT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtT3.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.InteiroConst
        Me.txtT3.txtNome = Nothing
        Me.txtT3.ValorPadrao = "0"
        Me.txtT3.Value = "0"
        '
        'txtC1
        '
        Me.txtC1.Aver = ""
        Me.txtC1.BackColor = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC1.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC1.Base = Nothing
        Me.txtC1.CampoTela = "1"
        Me.txtC1.CasasDecimais = CType(0, Byte)
        Me.txtC1.DBCampo = ""
        Me.txtC1.Existe = False
        Me.txtC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC1.ListaPesquisa = ""
        Me.txtC1.Location = New System.Drawing.Point(447, 134)
        Me.txtC1.Mascara = ""
        Me.txtC1.MaxLength = 1
        Me.txtC1.MinLength = 0
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Obrigatorio = False
        Me.txtC1.PermiteNegativo = False
        Me.txtC1.Service = Nothing
        Me.txtC1.SimularEnter = True
        Me.txtC1.Size = New System.Drawing.Size(15, 20)
        Me.txtC1.Sql = "Select * from T Where Codigo = ?"
        Me.txtC1.SQLite = False
        Me.txtC1.Tabela = Nothing
        Me.txtC1.TabIndex = 4
        Me.txtC1.Text = "0"
        Me.txtC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC1.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.InteiroConst
        Me.txtC1.txtNome = Nothing
        Me.txtC1.ValorPadrao = "0"
        Me.txtC1.Value = "0"
        '
        'txtT4
        '
        Me.txtT4.Aver = ""
        Me.txtT4.BackColor = System.Drawing.SystemColors.Window
        Me.txtT4.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtT4.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtT4.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtT4.Base = Nothing
        Me.txtT4.CampoTela = "1"
        Me.txtT4.CasasDecimais = CType(0, Byte)
        Me.txtT4.DBCampo = ""
        Me.txtT4.Existe = False
        Me.txtT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtT4.ListaPesquisa = ""
        Me.txtT4.Location = New System.Drawing.Point(466, 134)
        Me.txtT4.Mascara = ""
        Me.txtT4.MaxLength = 14
        Me.txtT4.MinLength = 0
        Me.txtT4.Name = "txtT4"
        Me.txtT4.Obrigatorio = False
        Me.txtT4.PermiteNegativo = False
        Me.txtT4.Service = Nothing
        Me.txtT4.SimularEnter = True
        Me.txtT4.Size = New System.Drawing.Size(111, 20)
        Me.txtT4.Sql = "Select * from T Where Codigo = ?"
        Me.txtT4.SQLite = False
        Me.txtT4.Tabela = Nothing
        Me.txtT4.TabIndex = 5
        Me.txtT4.Text = "0"
        Me.txtT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtT4.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.InteiroConst
        Me.txtT4.txtNome = Nothing
        Me.txtT4.ValorPadrao = "0"
        Me.txtT4.Value = "0"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Location = New System.Drawing.Point(459, 160)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(118, 34)
        Me.cmdCancelar.TabIndex = 8
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdAnterior
        '
        Me.cmdAnterior.Location = New System.Drawing.Point(335, 160)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.Size = New System.Drawing.Size(118, 34)
        Me.cmdAnterior.TabIndex = 7
        Me.cmdAnterior.Text = "Anterior"
        Me.cmdAnterior.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(211, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(118, 34)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(48, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(352, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Posicione o cursor no campo BARRA e passe o DOCUMENTO na leitora"
        '
        'lblTefDedicado
        '
        Me.lblTefDedicado.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecDownDarkDshedLight
        Me.lblTefDedicado.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.ecCJSmartLook
        Me.lblTefDedicado.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblTefDedicado.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblTefDedicado.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblTefDedicado.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.lblTefDedicado.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.lblTefDedicado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblTefDedicado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblTefDedicado.Depth = CType(2, Short)
        Me.lblTefDedicado.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecAll
        Me.lblTefDedicado.DropDownPicture = Nothing
        Me.lblTefDedicado.DropDownWidth = CType(18, Short)
        Me.lblTefDedicado.Enabled = False
        Me.lblTefDedicado.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTefDedicado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lblTefDedicado.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblTefDedicado.Image = Nothing
        Me.lblTefDedicado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTefDedicado.ImageDisabled = Nothing
        Me.lblTefDedicado.ImageDown = Nothing
        Me.lblTefDedicado.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNoEffect
        Me.lblTefDedicado.ImageFocus = Nothing
        Me.lblTefDedicado.ImageOffset = New System.Drawing.Point(3, 0)
        Me.lblTefDedicado.ImageOver = Nothing
        Me.lblTefDedicado.Location = New System.Drawing.Point(0, 0)
        Me.lblTefDedicado.Name = "lblTefDedicado"
        Me.lblTefDedicado.ShowFocus = False
        Me.lblTefDedicado.Size = New System.Drawing.Size(581, 80)
        Me.lblTefDedicado.TabIndex = 80
        Me.lblTefDedicado.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecExtrude
        Me.lblTefDedicado.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.ecPaint
        Me.lblTefDedicado.TextEffectSize = 1.0!
        Me.lblTefDedicado.TextFadeCycle = CType(-1, Short)
        Me.lblTefDedicado.TextFadeSpeed = CType(10, Short)
        Me.lblTefDedicado.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblTefDedicado.UseVisualStyleBackColor = False
        '
        'frmTEFLeCampoBoleto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 199)
        Me.Controls.Add(Me.lblTefDedicado)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdAnterior)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtT4)
        Me.Controls.Add(Me.txtC1)
        Me.Controls.Add(Me.txtT3)
        Me.Controls.Add(Me.txtT2)
        Me.Controls.Add(Me.txtT1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCampo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTEFLeCampoBoleto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCampo As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtT1 As TextBox.Net.TextBoxEx
    Friend WithEvents txtT2 As TextBox.Net.TextBoxEx
    Friend WithEvents txtT3 As TextBox.Net.TextBoxEx
    Friend WithEvents txtC1 As TextBox.Net.TextBoxEx
    Friend WithEvents txtT4 As TextBox.Net.TextBoxEx
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents lblTefDedicado As Namtuk.MyCommandButtonNET
End Class
