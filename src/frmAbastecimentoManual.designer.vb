<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbastecimentoManual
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
        Me.lblBico = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.txtVolume = New TextBox.Net.TextBoxEx()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.txtTotalPagar = New TextBox.Net.TextBoxEx()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtValorUnitario = New TextBox.Net.TextBoxEx()
        Me.lblVlUnitario = New System.Windows.Forms.Label()
        Me.cmbBico = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblBico
        '
        Me.lblBico.AutoSize = True
        Me.lblBico.BackColor = System.Drawing.Color.White
        Me.lblBico.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBico.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblBico.Location = New System.Drawing.Point(33, 58)
        Me.lblBico.Name = "lblBico"
        Me.lblBico.Size = New System.Drawing.Size(89, 25)
        Me.lblBico.TabIndex = 64
        Me.lblBico.Text = "N° Bico:"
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
        Me.lblTitulo.Size = New System.Drawing.Size(436, 44)
        Me.lblTitulo.TabIndex = 65
        Me.lblTitulo.Text = "Abastecimento Manual"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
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
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(37, 224)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(178, 43)
        Me.cmdSalvar.TabIndex = 4
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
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
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(221, 224)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(178, 43)
        Me.cmdCancelar.TabIndex = 5
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNoEffect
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
        Me.Label3.Location = New System.Drawing.Point(1, 222)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(434, 47)
        Me.Label3.TabIndex = 71
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblMensagem.Size = New System.Drawing.Size(434, 177)
        Me.lblMensagem.TabIndex = 72
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtVolume
        '
        Me.txtVolume.Aver = "QTDE"
        Me.txtVolume.BackColor = System.Drawing.Color.MistyRose
        Me.txtVolume.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtVolume.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtVolume.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVolume.Base = Nothing
        Me.txtVolume.CampoTela = "1"
        Me.txtVolume.CasasDecimais = CType(4, Byte)
        Me.txtVolume.DBCampo = ""
        Me.txtVolume.Existe = False
        Me.txtVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVolume.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtVolume.ListaPesquisa = ""
        Me.txtVolume.Location = New System.Drawing.Point(128, 93)
        Me.txtVolume.Mascara = ""
        Me.txtVolume.MinLength = 0
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Obrigatorio = True
        Me.txtVolume.PermiteNegativo = False
        Me.txtVolume.Service = Nothing
        Me.txtVolume.SimularEnter = True
        Me.txtVolume.Size = New System.Drawing.Size(148, 35)
        Me.txtVolume.Sql = "Select * from T Where Codigo = ?"
        Me.txtVolume.SQLite = False
        Me.txtVolume.Tabela = Nothing
        Me.txtVolume.TabIndex = 1
        Me.txtVolume.Text = "0,0000"
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVolume.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TCDecimal
        Me.txtVolume.txtNome = Nothing
        Me.txtVolume.ValorPadrao = "0,0000"
        Me.txtVolume.Value = "0,0000"
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.BackColor = System.Drawing.Color.White
        Me.lblVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblVolume.Location = New System.Drawing.Point(58, 98)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(64, 25)
        Me.lblVolume.TabIndex = 74
        Me.lblVolume.Text = "Qtde:"
        '
        'txtTotalPagar
        '
        Me.txtTotalPagar.Aver = "VALOR"
        Me.txtTotalPagar.BackColor = System.Drawing.Color.MistyRose
        Me.txtTotalPagar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotalPagar.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTotalPagar.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTotalPagar.Base = Nothing
        Me.txtTotalPagar.CampoTela = "1"
        Me.txtTotalPagar.CasasDecimais = CType(2, Byte)
        Me.txtTotalPagar.DBCampo = ""
        Me.txtTotalPagar.Existe = False
        Me.txtTotalPagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPagar.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtTotalPagar.ListaPesquisa = ""
        Me.txtTotalPagar.Location = New System.Drawing.Point(128, 175)
        Me.txtTotalPagar.Mascara = ""
        Me.txtTotalPagar.MinLength = 0
        Me.txtTotalPagar.Name = "txtTotalPagar"
        Me.txtTotalPagar.Obrigatorio = True
        Me.txtTotalPagar.PermiteNegativo = False
        Me.txtTotalPagar.Service = Nothing
        Me.txtTotalPagar.SimularEnter = True
        Me.txtTotalPagar.Size = New System.Drawing.Size(148, 35)
        Me.txtTotalPagar.Sql = "Select * from T Where Codigo = ?"
        Me.txtTotalPagar.SQLite = False
        Me.txtTotalPagar.Tabela = Nothing
        Me.txtTotalPagar.TabIndex = 3
        Me.txtTotalPagar.Text = "0,00"
        Me.txtTotalPagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalPagar.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TCDecimal
        Me.txtTotalPagar.txtNome = Nothing
        Me.txtTotalPagar.ValorPadrao = "0,00"
        Me.txtTotalPagar.Value = "0,00"
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.Color.White
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblValor.Location = New System.Drawing.Point(54, 180)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(68, 25)
        Me.lblValor.TabIndex = 76
        Me.lblValor.Text = "Valor:"
        '
        'txtValorUnitario
        '
        Me.txtValorUnitario.Aver = "PREÇO UN"
        Me.txtValorUnitario.BackColor = System.Drawing.Color.MistyRose
        Me.txtValorUnitario.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValorUnitario.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValorUnitario.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtValorUnitario.Base = Nothing
        Me.txtValorUnitario.CampoTela = "1"
        Me.txtValorUnitario.CasasDecimais = CType(2, Byte)
        Me.txtValorUnitario.DBCampo = ""
        Me.txtValorUnitario.Existe = False
        Me.txtValorUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorUnitario.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtValorUnitario.ListaPesquisa = ""
        Me.txtValorUnitario.Location = New System.Drawing.Point(128, 134)
        Me.txtValorUnitario.Mascara = ""
        Me.txtValorUnitario.MinLength = 0
        Me.txtValorUnitario.Name = "txtValorUnitario"
        Me.txtValorUnitario.Obrigatorio = True
        Me.txtValorUnitario.PermiteNegativo = False
        Me.txtValorUnitario.Service = Nothing
        Me.txtValorUnitario.SimularEnter = True
        Me.txtValorUnitario.Size = New System.Drawing.Size(148, 35)
        Me.txtValorUnitario.Sql = "Select * from T Where Codigo = ?"
        Me.txtValorUnitario.SQLite = False
        Me.txtValorUnitario.Tabela = Nothing
        Me.txtValorUnitario.TabIndex = 2
        Me.txtValorUnitario.Text = "0,00"
        Me.txtValorUnitario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValorUnitario.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TCDecimal
        Me.txtValorUnitario.txtNome = Nothing
        Me.txtValorUnitario.ValorPadrao = "0,00"
        Me.txtValorUnitario.Value = "0,00"
        '
        'lblVlUnitario
        '
        Me.lblVlUnitario.AutoSize = True
        Me.lblVlUnitario.BackColor = System.Drawing.Color.White
        Me.lblVlUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVlUnitario.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblVlUnitario.Location = New System.Drawing.Point(12, 140)
        Me.lblVlUnitario.Name = "lblVlUnitario"
        Me.lblVlUnitario.Size = New System.Drawing.Size(110, 25)
        Me.lblVlUnitario.TabIndex = 78
        Me.lblVlUnitario.Text = "Preço UN:"
        '
        'cmbBico
        '
        Me.cmbBico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBico.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBico.FormattingEnabled = True
        Me.cmbBico.Location = New System.Drawing.Point(128, 54)
        Me.cmbBico.Name = "cmbBico"
        Me.cmbBico.Size = New System.Drawing.Size(281, 33)
        Me.cmbBico.TabIndex = 0
        '
        'frmAbastecimentoManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(436, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbBico)
        Me.Controls.Add(Me.txtValorUnitario)
        Me.Controls.Add(Me.lblVlUnitario)
        Me.Controls.Add(Me.txtTotalPagar)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblBico)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbastecimentoManual"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAbastecimentoManual"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBico As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As Label
    Friend WithEvents lblMensagem As Label
    Friend WithEvents txtVolume As TextBox.Net.TextBoxEx
    Friend WithEvents lblVolume As Label
    Friend WithEvents txtTotalPagar As TextBox.Net.TextBoxEx
    Friend WithEvents lblValor As Label
    Friend WithEvents txtValorUnitario As TextBox.Net.TextBoxEx
    Friend WithEvents lblVlUnitario As Label
    Friend WithEvents cmbBico As ComboBox
End Class
