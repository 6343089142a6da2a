<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesaProduto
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
        Me.txtPesoBruto = New TextBox.Net.TextBoxEx()
        Me.lblPesoBruto = New System.Windows.Forms.Label()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPesoBruto
        '
        Me.txtPesoBruto.Aver = "PESO BRUTO"
        Me.txtPesoBruto.BackColor = System.Drawing.SystemColors.Window
        Me.txtPesoBruto.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPesoBruto.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPesoBruto.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtPesoBruto.Base = Nothing
        Me.txtPesoBruto.CampoTela = "1"
        Me.txtPesoBruto.CasasDecimais = CType(3, Byte)
        Me.txtPesoBruto.DBCampo = ""
        Me.txtPesoBruto.Existe = False
        Me.txtPesoBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPesoBruto.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtPesoBruto.ListaPesquisa = ""
        Me.txtPesoBruto.Location = New System.Drawing.Point(166, 62)
        Me.txtPesoBruto.Mascara = ""
        Me.txtPesoBruto.MinLength = 0
        Me.txtPesoBruto.Name = "txtPesoBruto"
        Me.txtPesoBruto.Obrigatorio = False
        Me.txtPesoBruto.PermiteNegativo = False
        Me.txtPesoBruto.Service = Nothing
        Me.txtPesoBruto.SimularEnter = True
        Me.txtPesoBruto.Size = New System.Drawing.Size(132, 35)
        Me.txtPesoBruto.Sql = "Select * from T Where Codigo = ?"
        Me.txtPesoBruto.SQLite = False
        Me.txtPesoBruto.Tabela = Nothing
        Me.txtPesoBruto.TabIndex = 0
        Me.txtPesoBruto.Text = "0,000"
        Me.txtPesoBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPesoBruto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Decimal1
        Me.txtPesoBruto.txtNome = Nothing
        Me.txtPesoBruto.ValorPadrao = "0,000"
        Me.txtPesoBruto.Value = "0,000"
        '
        'lblPesoBruto
        '
        Me.lblPesoBruto.AutoSize = True
        Me.lblPesoBruto.BackColor = System.Drawing.Color.White
        Me.lblPesoBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPesoBruto.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblPesoBruto.Location = New System.Drawing.Point(95, 67)
        Me.lblPesoBruto.Name = "lblPesoBruto"
        Me.lblPesoBruto.Size = New System.Drawing.Size(68, 25)
        Me.lblPesoBruto.TabIndex = 45
        Me.lblPesoBruto.Text = "Peso:"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.System
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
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
        Me.cmdSalvar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdSalvar.ImageFocus = Nothing
        Me.cmdSalvar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSalvar.ImageOver = Nothing
        Me.cmdSalvar.Location = New System.Drawing.Point(28, 118)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(180, 43)
        Me.cmdSalvar.TabIndex = 1
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.System
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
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
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(212, 118)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 60
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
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
        Me.Label3.Location = New System.Drawing.Point(1, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(416, 47)
        Me.Label3.TabIndex = 61
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblTitulo.TabIndex = 58
        Me.lblTitulo.Text = "Peso do Produto"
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
        Me.lblMensagem.Size = New System.Drawing.Size(416, 71)
        Me.lblMensagem.TabIndex = 59
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPesaProduto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(418, 164)
        Me.Controls.Add(Me.txtPesoBruto)
        Me.Controls.Add(Me.lblPesoBruto)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPesaProduto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Peso do produto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPesoBruto As TextBox.Net.TextBoxEx
    Friend WithEvents lblPesoBruto As System.Windows.Forms.Label
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
End Class
