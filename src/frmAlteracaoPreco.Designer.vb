<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlteracaoPreco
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
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtValor
        '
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
        Me.txtValor.Location = New System.Drawing.Point(166, 62)
        Me.txtValor.Mascara = ""
        Me.txtValor.MinLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Obrigatorio = False
        Me.txtValor.PermiteNegativo = False
        Me.txtValor.Service = Nothing
        Me.txtValor.SimularEnter = True
        Me.txtValor.Size = New System.Drawing.Size(132, 35)
        Me.txtValor.Sql = "Select * from T Where Codigo = ?"
        Me.txtValor.SQLite = False
        Me.txtValor.Tabela = Nothing
        Me.txtValor.TabIndex = 0
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Decimal1
        Me.txtValor.txtNome = Nothing
        Me.txtValor.ValorPadrao = "0,00"
        Me.txtValor.Value = "0,00"
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.Color.White
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblValor.Location = New System.Drawing.Point(95, 67)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(68, 25)
        Me.lblValor.TabIndex = 45
        Me.lblValor.Text = "Valor:"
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
        Me.lblTitulo.Text = "Alteração de Preço"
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
        'frmAlteracaoPreco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(418, 164)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlteracaoPreco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alteração Preço"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
End Class
