<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIncluiProdutoPorReferencia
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
        Me.components = New System.ComponentModel.Container()
        Me.cmdAdicionar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.txtReferencia = New TextBox.Net.TextBoxEx()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdAdicionar
        '
        Me.cmdAdicionar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAdicionar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdAdicionar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdAdicionar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdAdicionar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdAdicionar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdAdicionar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdAdicionar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAdicionar.BorderColor = System.Drawing.Color.Red
        Me.cmdAdicionar.Depth = CType(2, Short)
        Me.cmdAdicionar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Down_Up
        Me.cmdAdicionar.DropDownPicture = Nothing
        Me.cmdAdicionar.DropDownWidth = CType(18, Short)
        Me.cmdAdicionar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdicionar.ForeColor = System.Drawing.Color.White
        Me.cmdAdicionar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAdicionar.ForeColorDown = System.Drawing.Color.White
        Me.cmdAdicionar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAdicionar.ForeColorOver = System.Drawing.Color.White
        Me.cmdAdicionar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAdicionar.Image = Nothing
        Me.cmdAdicionar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdicionar.ImageDisabled = Nothing
        Me.cmdAdicionar.ImageDown = Nothing
        Me.cmdAdicionar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdAdicionar.ImageFocus = Nothing
        Me.cmdAdicionar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdAdicionar.ImageOver = Nothing
        Me.cmdAdicionar.Location = New System.Drawing.Point(57, 99)
        Me.cmdAdicionar.Name = "cmdAdicionar"
        Me.cmdAdicionar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdAdicionar.Size = New System.Drawing.Size(180, 43)
        Me.cmdAdicionar.TabIndex = 65
        Me.cmdAdicionar.TabStop = False
        Me.cmdAdicionar.Text = "Adicionar"
        Me.cmdAdicionar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdAdicionar.TextEffectSize = 1.0!
        Me.cmdAdicionar.TextFadeCycle = CType(-1, Short)
        Me.cmdAdicionar.TextFadeSpeed = CType(10, Short)
        Me.cmdAdicionar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAdicionar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Flat
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.Down_Up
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
        Me.cmdCancelar.Location = New System.Drawing.Point(241, 99)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 68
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
        Me.Label3.Location = New System.Drawing.Point(1, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(477, 47)
        Me.Label3.TabIndex = 69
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
        Me.lblTitulo.Size = New System.Drawing.Size(481, 44)
        Me.lblTitulo.TabIndex = 66
        Me.lblTitulo.Text = "Informe a Referência"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReferencia
        '
        Me.txtReferencia.Aver = "REFERÊNCIA"
        Me.txtReferencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtReferencia.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtReferencia.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtReferencia.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtReferencia.Base = Nothing
        Me.txtReferencia.CampoTela = "1"
        Me.txtReferencia.CasasDecimais = CType(0, Byte)
        Me.txtReferencia.DBCampo = ""
        Me.txtReferencia.Existe = False
        Me.txtReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferencia.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtReferencia.ListaPesquisa = ""
        Me.txtReferencia.Location = New System.Drawing.Point(88, 53)
        Me.txtReferencia.Mascara = ""
        Me.txtReferencia.MaxLength = 100
        Me.txtReferencia.MinLength = 0
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.Obrigatorio = True
        Me.txtReferencia.PermiteNegativo = False
        Me.txtReferencia.Service = Nothing
        Me.txtReferencia.SimularEnter = False
        Me.txtReferencia.Size = New System.Drawing.Size(301, 35)
        Me.txtReferencia.Sql = "Select * from T Where Codigo = ?"
        Me.txtReferencia.SQLite = False
        Me.txtReferencia.Tabela = Nothing
        Me.txtReferencia.TabIndex = 64
        Me.txtReferencia.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.CampoTexto
        Me.txtReferencia.txtNome = Nothing
        Me.txtReferencia.ValorPadrao = ""
        Me.txtReferencia.Value = ""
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
        Me.lblMensagem.Size = New System.Drawing.Size(477, 52)
        Me.lblMensagem.TabIndex = 67
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmIncluiProdutoPorReferencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(479, 145)
        Me.Controls.Add(Me.cmdAdicionar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.txtReferencia)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmIncluiProdutoPorReferencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmIncluiProdutoPorReferencia"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdAdicionar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As Label
    Friend WithEvents lblTitulo As Label
    Friend WithEvents txtReferencia As TextBox.Net.TextBoxEx
    Friend WithEvents lblMensagem As Label
    Friend WithEvents TimerLoad As Timer
End Class
