<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDescontoItem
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
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtPercentual = New TextBox.Net.TextBoxEx()
        Me.lblPercentual = New System.Windows.Forms.Label()
        Me.txtBase = New TextBox.Net.TextBoxEx()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventMouseDownUp
        Me.cmdSalvar.DropDownPicture = Nothing
        Me.cmdSalvar.DropDownWidth = CType(18, Short)
        Me.cmdSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalvar.ForeColor = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorDown = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdSalvar.ForeColorOver = System.Drawing.Color.White
        Me.cmdSalvar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSalvar.Image = Nothing
        Me.cmdSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalvar.ImageDisabled = Nothing
        Me.cmdSalvar.ImageDown = Nothing
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecEffectNone
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(28, 178)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(180, 43)
        Me.cmdSalvar.TabIndex = 3
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecEffectNone
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventMouseDownUp
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = Nothing
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecEffectNone
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(212, 178)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 66
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecEffectNone
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(416, 47)
        Me.Label3.TabIndex = 67
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtValor
        '
        Me.txtValor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtValor.Aver = "VALOR"
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValor.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtValor.Base = Nothing
        Me.txtValor.CampoTela = "1"
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.DBCampo = ""
        Me.txtValor.Existe = False
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtValor.ListaPesquisa = ""
        Me.txtValor.Location = New System.Drawing.Point(158, 134)
        Me.txtValor.Mascara = ""
        Me.txtValor.MinLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Obrigatorio = False
        Me.txtValor.PermiteNegativo = False
        Me.txtValor.Service = Nothing
        Me.txtValor.SimularEnter = True
        Me.txtValor.Size = New System.Drawing.Size(112, 35)
        Me.txtValor.Sql = "Select * from T Where Codigo = ?"
        Me.txtValor.SQLite = False
        Me.txtValor.Tabela = Nothing
        Me.txtValor.TabIndex = 2
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.netDbl
        Me.txtValor.txtNome = Nothing
        Me.txtValor.ValorPadrao = "0,00"
        Me.txtValor.Value = "0,00"
        '
        'lblValor
        '
        Me.lblValor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.Color.White
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblValor.Location = New System.Drawing.Point(84, 138)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(68, 25)
        Me.lblValor.TabIndex = 63
        Me.lblValor.Text = "Valor:"
        '
        'txtPercentual
        '
        Me.txtPercentual.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPercentual.Aver = "PERCENTUAL"
        Me.txtPercentual.BackColor = System.Drawing.SystemColors.Window
        Me.txtPercentual.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPercentual.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPercentual.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtPercentual.Base = Nothing
        Me.txtPercentual.CampoTela = "1"
        Me.txtPercentual.CasasDecimais = CType(2, Byte)
        Me.txtPercentual.DBCampo = ""
        Me.txtPercentual.Existe = False
        Me.txtPercentual.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentual.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtPercentual.ListaPesquisa = ""
        Me.txtPercentual.Location = New System.Drawing.Point(158, 93)
        Me.txtPercentual.Mascara = ""
        Me.txtPercentual.MinLength = 0
        Me.txtPercentual.Name = "txtPercentual"
        Me.txtPercentual.Obrigatorio = False
        Me.txtPercentual.PermiteNegativo = False
        Me.txtPercentual.Service = Nothing
        Me.txtPercentual.SimularEnter = True
        Me.txtPercentual.Size = New System.Drawing.Size(112, 35)
        Me.txtPercentual.Sql = "Select * from T Where Codigo = ?"
        Me.txtPercentual.SQLite = False
        Me.txtPercentual.Tabela = Nothing
        Me.txtPercentual.TabIndex = 1
        Me.txtPercentual.Text = "0,00"
        Me.txtPercentual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPercentual.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.netDbl
        Me.txtPercentual.txtNome = Nothing
        Me.txtPercentual.ValorPadrao = "0,00"
        Me.txtPercentual.Value = "0,00"
        '
        'lblPercentual
        '
        Me.lblPercentual.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPercentual.AutoSize = True
        Me.lblPercentual.BackColor = System.Drawing.Color.White
        Me.lblPercentual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentual.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblPercentual.Location = New System.Drawing.Point(115, 99)
        Me.lblPercentual.Name = "lblPercentual"
        Me.lblPercentual.Size = New System.Drawing.Size(37, 25)
        Me.lblPercentual.TabIndex = 62
        Me.lblPercentual.Text = "%:"
        '
        'txtBase
        '
        Me.txtBase.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtBase.Aver = "BASE"
        Me.txtBase.BackColor = System.Drawing.SystemColors.Window
        Me.txtBase.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBase.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtBase.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtBase.Base = Nothing
        Me.txtBase.CampoTela = "1"
        Me.txtBase.CasasDecimais = CType(2, Byte)
        Me.txtBase.DBCampo = ""
        Me.txtBase.Enabled = False
        Me.txtBase.Existe = False
        Me.txtBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBase.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtBase.ListaPesquisa = ""
        Me.txtBase.Location = New System.Drawing.Point(158, 52)
        Me.txtBase.Mascara = ""
        Me.txtBase.MinLength = 0
        Me.txtBase.Name = "txtBase"
        Me.txtBase.Obrigatorio = False
        Me.txtBase.PermiteNegativo = False
        Me.txtBase.ReadOnly = True
        Me.txtBase.Service = Nothing
        Me.txtBase.SimularEnter = True
        Me.txtBase.Size = New System.Drawing.Size(112, 35)
        Me.txtBase.Sql = "Select * from T Where Codigo = ?"
        Me.txtBase.SQLite = False
        Me.txtBase.Tabela = Nothing
        Me.txtBase.TabIndex = 0
        Me.txtBase.TabStop = False
        Me.txtBase.Text = "0,00"
        Me.txtBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBase.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.netDbl
        Me.txtBase.txtNome = Nothing
        Me.txtBase.ValorPadrao = "0,00"
        Me.txtBase.Value = "0,00"
        '
        'lblBase
        '
        Me.lblBase.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblBase.AutoSize = True
        Me.lblBase.BackColor = System.Drawing.Color.White
        Me.lblBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBase.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblBase.Location = New System.Drawing.Point(85, 58)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(67, 25)
        Me.lblBase.TabIndex = 61
        Me.lblBase.Text = "Base:"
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
        Me.lblTitulo.Size = New System.Drawing.Size(418, 44)
        Me.lblTitulo.TabIndex = 64
        Me.lblTitulo.Text = "Desconto no Item"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(1, 44)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(416, 131)
        Me.lblMensagem.TabIndex = 65
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDescontoItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(418, 224)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtPercentual)
        Me.Controls.Add(Me.lblPercentual)
        Me.Controls.Add(Me.txtBase)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDescontoItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Desconto no item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents txtPercentual As TextBox.Net.TextBoxEx
    Friend WithEvents lblPercentual As System.Windows.Forms.Label
    Friend WithEvents txtBase As TextBox.Net.TextBoxEx
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
End Class
