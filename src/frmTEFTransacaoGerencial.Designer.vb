<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTEFTransacaoGerencial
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
    'Pode ser modificado usando Windows Form Designer.  
    'Não modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        Me.cmdRecarga = New Namtuk.MyCommandButtonNET()
        Me.cmdBanco = New Namtuk.MyCommandButtonNET()
        Me.cmdTransacoes = New Namtuk.MyCommandButtonNET()
        Me.cmdRecebimento = New Namtuk.MyCommandButtonNET()
        Me.pnItens = New System.Windows.Forms.Panel()
        Me.pnItens.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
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
        Me.lblTitulo.Size = New System.Drawing.Size(276, 44)
        Me.lblTitulo.TabIndex = 73
        Me.lblTitulo.Text = "Menu TEF"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSair
        '
        Me.cmdSair.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecHighlightFlat
        Me.cmdSair.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSair.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSair.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSair.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSair.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSair.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSair.BorderColor = System.Drawing.Color.Red
        Me.cmdSair.Depth = CType(2, Short)
        Me.cmdSair.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventsDepth2
        Me.cmdSair.DropDownPicture = Nothing
        Me.cmdSair.DropDownWidth = CType(18, Short)
        Me.cmdSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSair.ForeColor = System.Drawing.Color.White
        Me.cmdSair.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdSair.ForeColorDown = System.Drawing.Color.White
        Me.cmdSair.ForeColorFocus = System.Drawing.Color.White
        Me.cmdSair.ForeColorOver = System.Drawing.Color.White
        Me.cmdSair.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdSair.Image = Nothing
        Me.cmdSair.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSair.ImageDisabled = Nothing
        Me.cmdSair.ImageDown = Nothing
        Me.cmdSair.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdSair.ImageFocus = Nothing
        Me.cmdSair.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdSair.ImageOver = Nothing
        Me.cmdSair.Location = New System.Drawing.Point(3, 111)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSair.Size = New System.Drawing.Size(268, 26)
        Me.cmdSair.TabIndex = 4
        Me.cmdSair.Text = "ESC - Sair"
        Me.cmdSair.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdSair.TextEffectSize = 1.0!
        Me.cmdSair.TextFadeCycle = CType(-1, Short)
        Me.cmdSair.TextFadeSpeed = CType(10, Short)
        Me.cmdSair.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'cmdRecarga
        '
        Me.cmdRecarga.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecHighlightFlat
        Me.cmdRecarga.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecarga.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecarga.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecarga.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecarga.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecarga.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdRecarga.BorderColor = System.Drawing.Color.Red
        Me.cmdRecarga.Depth = CType(2, Short)
        Me.cmdRecarga.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventsDepth2
        Me.cmdRecarga.DropDownPicture = Nothing
        Me.cmdRecarga.DropDownWidth = CType(18, Short)
        Me.cmdRecarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecarga.ForeColor = System.Drawing.Color.White
        Me.cmdRecarga.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdRecarga.ForeColorDown = System.Drawing.Color.White
        Me.cmdRecarga.ForeColorFocus = System.Drawing.Color.White
        Me.cmdRecarga.ForeColorOver = System.Drawing.Color.White
        Me.cmdRecarga.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdRecarga.Image = Nothing
        Me.cmdRecarga.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRecarga.ImageDisabled = Nothing
        Me.cmdRecarga.ImageDown = Nothing
        Me.cmdRecarga.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdRecarga.ImageFocus = Nothing
        Me.cmdRecarga.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdRecarga.ImageOver = Nothing
        Me.cmdRecarga.Location = New System.Drawing.Point(3, 84)
        Me.cmdRecarga.Name = "cmdRecarga"
        Me.cmdRecarga.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdRecarga.Size = New System.Drawing.Size(268, 26)
        Me.cmdRecarga.TabIndex = 3
        Me.cmdRecarga.Text = "F9 - Recarga Celular"
        Me.cmdRecarga.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdRecarga.TextEffectSize = 1.0!
        Me.cmdRecarga.TextFadeCycle = CType(-1, Short)
        Me.cmdRecarga.TextFadeSpeed = CType(10, Short)
        Me.cmdRecarga.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdRecarga.UseVisualStyleBackColor = False
        '
        'cmdBanco
        '
        Me.cmdBanco.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecHighlightFlat
        Me.cmdBanco.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdBanco.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdBanco.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdBanco.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdBanco.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdBanco.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdBanco.BorderColor = System.Drawing.Color.Red
        Me.cmdBanco.Depth = CType(2, Short)
        Me.cmdBanco.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventsDepth2
        Me.cmdBanco.DropDownPicture = Nothing
        Me.cmdBanco.DropDownWidth = CType(18, Short)
        Me.cmdBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBanco.ForeColor = System.Drawing.Color.White
        Me.cmdBanco.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdBanco.ForeColorDown = System.Drawing.Color.White
        Me.cmdBanco.ForeColorFocus = System.Drawing.Color.White
        Me.cmdBanco.ForeColorOver = System.Drawing.Color.White
        Me.cmdBanco.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdBanco.Image = Nothing
        Me.cmdBanco.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBanco.ImageDisabled = Nothing
        Me.cmdBanco.ImageDown = Nothing
        Me.cmdBanco.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdBanco.ImageFocus = Nothing
        Me.cmdBanco.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdBanco.ImageOver = Nothing
        Me.cmdBanco.Location = New System.Drawing.Point(3, 57)
        Me.cmdBanco.Name = "cmdBanco"
        Me.cmdBanco.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdBanco.Size = New System.Drawing.Size(268, 26)
        Me.cmdBanco.TabIndex = 2
        Me.cmdBanco.Text = "F8 - Correspondente Bancário"
        Me.cmdBanco.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdBanco.TextEffectSize = 1.0!
        Me.cmdBanco.TextFadeCycle = CType(-1, Short)
        Me.cmdBanco.TextFadeSpeed = CType(10, Short)
        Me.cmdBanco.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdBanco.UseVisualStyleBackColor = False
        '
        'cmdTransacoes
        '
        Me.cmdTransacoes.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecHighlightFlat
        Me.cmdTransacoes.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdTransacoes.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdTransacoes.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdTransacoes.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdTransacoes.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdTransacoes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTransacoes.BorderColor = System.Drawing.Color.Red
        Me.cmdTransacoes.Depth = CType(2, Short)
        Me.cmdTransacoes.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventsDepth2
        Me.cmdTransacoes.DropDownPicture = Nothing
        Me.cmdTransacoes.DropDownWidth = CType(18, Short)
        Me.cmdTransacoes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransacoes.ForeColor = System.Drawing.Color.White
        Me.cmdTransacoes.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdTransacoes.ForeColorDown = System.Drawing.Color.White
        Me.cmdTransacoes.ForeColorFocus = System.Drawing.Color.White
        Me.cmdTransacoes.ForeColorOver = System.Drawing.Color.White
        Me.cmdTransacoes.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdTransacoes.Image = Nothing
        Me.cmdTransacoes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTransacoes.ImageDisabled = Nothing
        Me.cmdTransacoes.ImageDown = Nothing
        Me.cmdTransacoes.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdTransacoes.ImageFocus = Nothing
        Me.cmdTransacoes.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdTransacoes.ImageOver = Nothing
        Me.cmdTransacoes.Location = New System.Drawing.Point(3, 30)
        Me.cmdTransacoes.Name = "cmdTransacoes"
        Me.cmdTransacoes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdTransacoes.Size = New System.Drawing.Size(268, 26)
        Me.cmdTransacoes.TabIndex = 1
        Me.cmdTransacoes.Text = "F7 - Transações Gerenciais"
        Me.cmdTransacoes.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdTransacoes.TextEffectSize = 1.0!
        Me.cmdTransacoes.TextFadeCycle = CType(-1, Short)
        Me.cmdTransacoes.TextFadeSpeed = CType(10, Short)
        Me.cmdTransacoes.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdTransacoes.UseVisualStyleBackColor = False
        '
        'cmdRecebimento
        '
        Me.cmdRecebimento.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecHighlightFlat
        Me.cmdRecebimento.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecebimento.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecebimento.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecebimento.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecebimento.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdRecebimento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdRecebimento.BorderColor = System.Drawing.Color.Red
        Me.cmdRecebimento.Depth = CType(2, Short)
        Me.cmdRecebimento.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventsDepth2
        Me.cmdRecebimento.DropDownPicture = Nothing
        Me.cmdRecebimento.DropDownWidth = CType(18, Short)
        Me.cmdRecebimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecebimento.ForeColor = System.Drawing.Color.White
        Me.cmdRecebimento.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdRecebimento.ForeColorDown = System.Drawing.Color.White
        Me.cmdRecebimento.ForeColorFocus = System.Drawing.Color.White
        Me.cmdRecebimento.ForeColorOver = System.Drawing.Color.White
        Me.cmdRecebimento.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdRecebimento.Image = Nothing
        Me.cmdRecebimento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRecebimento.ImageDisabled = Nothing
        Me.cmdRecebimento.ImageDown = Nothing
        Me.cmdRecebimento.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdRecebimento.ImageFocus = Nothing
        Me.cmdRecebimento.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdRecebimento.ImageOver = Nothing
        Me.cmdRecebimento.Location = New System.Drawing.Point(3, 3)
        Me.cmdRecebimento.Name = "cmdRecebimento"
        Me.cmdRecebimento.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdRecebimento.Size = New System.Drawing.Size(268, 26)
        Me.cmdRecebimento.TabIndex = 0
        Me.cmdRecebimento.Text = "F6 - Recebimento"
        Me.cmdRecebimento.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdRecebimento.TextEffectSize = 1.0!
        Me.cmdRecebimento.TextFadeCycle = CType(-1, Short)
        Me.cmdRecebimento.TextFadeSpeed = CType(10, Short)
        Me.cmdRecebimento.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdRecebimento.UseVisualStyleBackColor = False
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.BackColor = System.Drawing.Color.White
        Me.pnItens.Controls.Add(Me.cmdSair)
        Me.pnItens.Controls.Add(Me.cmdRecarga)
        Me.pnItens.Controls.Add(Me.cmdBanco)
        Me.pnItens.Controls.Add(Me.cmdTransacoes)
        Me.pnItens.Controls.Add(Me.cmdRecebimento)
        Me.pnItens.Location = New System.Drawing.Point(1, 47)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(274, 140)
        Me.pnItens.TabIndex = 72
        '
        'frmTEFTransacaoGerencial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(276, 188)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.pnItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTEFTransacaoGerencial"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transações Gerenciais"
        Me.TopMost = True
        Me.pnItens.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdRecarga As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdBanco As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdTransacoes As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdRecebimento As Namtuk.MyCommandButtonNET
    Friend WithEvents pnItens As System.Windows.Forms.Panel
End Class
