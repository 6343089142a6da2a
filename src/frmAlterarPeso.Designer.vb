<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlterarPeso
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
        Me.BalancaTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkGravarAutomatico = New System.Windows.Forms.CheckBox()
        Me.lblUnidade = New System.Windows.Forms.Label()
        Me.lblRS = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPesoBruto = New TextBox.Net.TextBoxEx()
        Me.lblUN = New System.Windows.Forms.Label()
        Me.lblPreco = New System.Windows.Forms.Label()
        Me.lblBalanca = New Namtuk.MyCommandButtonNET()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.pbImagem = New System.Windows.Forms.PictureBox()
        Me.txtCodigo = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LeitorSerialTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BalancaTimer
        '
        Me.BalancaTimer.Interval = 500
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
        Me.lblTitulo.Size = New System.Drawing.Size(557, 44)
        Me.lblTitulo.TabIndex = 101
        Me.lblTitulo.Text = "Alteração Peso"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.chkGravarAutomatico)
        Me.Panel1.Controls.Add(Me.lblUnidade)
        Me.Panel1.Controls.Add(Me.lblRS)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtPesoBruto)
        Me.Panel1.Controls.Add(Me.lblUN)
        Me.Panel1.Controls.Add(Me.lblPreco)
        Me.Panel1.Controls.Add(Me.lblBalanca)
        Me.Panel1.Controls.Add(Me.lblDescricao)
        Me.Panel1.Controls.Add(Me.pbImagem)
        Me.Panel1.Controls.Add(Me.txtCodigo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(1, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(549, 240)
        Me.Panel1.TabIndex = 102
        '
        'chkGravarAutomatico
        '
        Me.chkGravarAutomatico.AutoSize = True
        Me.chkGravarAutomatico.Location = New System.Drawing.Point(396, 3)
        Me.chkGravarAutomatico.Name = "chkGravarAutomatico"
        Me.chkGravarAutomatico.Size = New System.Drawing.Size(142, 17)
        Me.chkGravarAutomatico.TabIndex = 97
        Me.chkGravarAutomatico.Text = "Gravar automaticamente"
        Me.chkGravarAutomatico.UseVisualStyleBackColor = True
        '
        'lblUnidade
        '
        Me.lblUnidade.AutoSize = True
        Me.lblUnidade.BackColor = System.Drawing.Color.Transparent
        Me.lblUnidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnidade.ForeColor = System.Drawing.Color.Black
        Me.lblUnidade.Location = New System.Drawing.Point(9, 177)
        Me.lblUnidade.Name = "lblUnidade"
        Me.lblUnidade.Size = New System.Drawing.Size(94, 24)
        Me.lblUnidade.TabIndex = 96
        Me.lblUnidade.Text = "Unidade:"
        Me.lblUnidade.Visible = False
        '
        'lblRS
        '
        Me.lblRS.AutoSize = True
        Me.lblRS.BackColor = System.Drawing.Color.Transparent
        Me.lblRS.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRS.ForeColor = System.Drawing.Color.Black
        Me.lblRS.Location = New System.Drawing.Point(11, 146)
        Me.lblRS.Name = "lblRS"
        Me.lblRS.Size = New System.Drawing.Size(71, 24)
        Me.lblRS.TabIndex = 95
        Me.lblRS.Text = "Preço:"
        Me.lblRS.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 24)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "Peso Bruto:"
        Me.Label2.Visible = False
        '
        'txtPesoBruto
        '
        Me.txtPesoBruto.Aver = ""
        Me.txtPesoBruto.BackColor = System.Drawing.SystemColors.Window
        Me.txtPesoBruto.BackColorFocus = System.Drawing.Color.White
        Me.txtPesoBruto.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPesoBruto.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtPesoBruto.Base = Nothing
        Me.txtPesoBruto.CampoTela = "1"
        Me.txtPesoBruto.CasasDecimais = CType(0, Byte)
        Me.txtPesoBruto.DBCampo = ""
        Me.txtPesoBruto.Existe = False
        Me.txtPesoBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPesoBruto.ListaPesquisa = ""
        Me.txtPesoBruto.Location = New System.Drawing.Point(130, 201)
        Me.txtPesoBruto.Mascara = ""
        Me.txtPesoBruto.MaxLength = 10
        Me.txtPesoBruto.MinLength = 0
        Me.txtPesoBruto.Name = "txtPesoBruto"
        Me.txtPesoBruto.Obrigatorio = False
        Me.txtPesoBruto.PermiteNegativo = False
        Me.txtPesoBruto.Service = Nothing
        Me.txtPesoBruto.SimularEnter = False
        Me.txtPesoBruto.Size = New System.Drawing.Size(118, 35)
        Me.txtPesoBruto.Sql = "Select * from T Where Codigo = ?"
        Me.txtPesoBruto.SQLite = False
        Me.txtPesoBruto.Tabela = Nothing
        Me.txtPesoBruto.TabIndex = 87
        Me.txtPesoBruto.Text = "0,00"
        Me.txtPesoBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPesoBruto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpNumero
        Me.txtPesoBruto.txtNome = Nothing
        Me.txtPesoBruto.ValorPadrao = ""
        Me.txtPesoBruto.Value = "0,00"
        Me.txtPesoBruto.Visible = False
        '
        'lblUN
        '
        Me.lblUN.AutoSize = True
        Me.lblUN.BackColor = System.Drawing.Color.Transparent
        Me.lblUN.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUN.ForeColor = System.Drawing.Color.Black
        Me.lblUN.Location = New System.Drawing.Point(130, 174)
        Me.lblUN.Name = "lblUN"
        Me.lblUN.Size = New System.Drawing.Size(39, 24)
        Me.lblUN.TabIndex = 93
        Me.lblUN.Text = "UN"
        Me.lblUN.Visible = False
        '
        'lblPreco
        '
        Me.lblPreco.AutoSize = True
        Me.lblPreco.BackColor = System.Drawing.Color.Transparent
        Me.lblPreco.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreco.ForeColor = System.Drawing.Color.Black
        Me.lblPreco.Location = New System.Drawing.Point(130, 146)
        Me.lblPreco.Name = "lblPreco"
        Me.lblPreco.Size = New System.Drawing.Size(113, 24)
        Me.lblPreco.TabIndex = 92
        Me.lblPreco.Text = "R$ 0000,00"
        Me.lblPreco.Visible = False
        '
        'lblBalanca
        '
        Me.lblBalanca.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Cool
        Me.lblBalanca.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.Outlook2000
        Me.lblBalanca.BackColor = System.Drawing.Color.Lime
        Me.lblBalanca.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblBalanca.BorderColor = System.Drawing.Color.Green
        Me.lblBalanca.Depth = CType(2, Short)
        Me.lblBalanca.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
        Me.lblBalanca.DropDownPicture = Nothing
        Me.lblBalanca.DropDownWidth = CType(18, Short)
        Me.lblBalanca.Enabled = False
        Me.lblBalanca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lblBalanca.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblBalanca.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.OffcieXP
        Me.lblBalanca.Image = Nothing
        Me.lblBalanca.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBalanca.ImageDisabled = Nothing
        Me.lblBalanca.ImageDown = Nothing
        Me.lblBalanca.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.[Shared]
        Me.lblBalanca.ImageFocus = Nothing
        Me.lblBalanca.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lblBalanca.ImageOver = Nothing
        Me.lblBalanca.Location = New System.Drawing.Point(414, 26)
        Me.lblBalanca.Name = "lblBalanca"
        Me.lblBalanca.ShowFocus = False
        Me.lblBalanca.Size = New System.Drawing.Size(124, 18)
        Me.lblBalanca.TabIndex = 91
        Me.lblBalanca.Text = "lblBalanca"
        Me.lblBalanca.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.NONE
        Me.lblBalanca.TextEffectSize = 1.5!
        Me.lblBalanca.TextFadeCycle = CType(-1, Short)
        Me.lblBalanca.TextFadeSpeed = CType(10, Short)
        Me.lblBalanca.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblBalanca.UseVisualStyleBackColor = False
        Me.lblBalanca.Visible = False
        '
        'lblDescricao
        '
        Me.lblDescricao.BackColor = System.Drawing.Color.Transparent
        Me.lblDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.Black
        Me.lblDescricao.Location = New System.Drawing.Point(4, 69)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(310, 77)
        Me.lblDescricao.TabIndex = 90
        Me.lblDescricao.Text = "Descrição Descrição Descrição Descrição "
        Me.lblDescricao.Visible = False
        '
        'pbImagem
        '
        Me.pbImagem.BackColor = System.Drawing.Color.Transparent
        Me.pbImagem.ErrorImage = Nothing
        Me.pbImagem.InitialImage = Nothing
        Me.pbImagem.Location = New System.Drawing.Point(320, 52)
        Me.pbImagem.Name = "pbImagem"
        Me.pbImagem.Size = New System.Drawing.Size(218, 149)
        Me.pbImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImagem.TabIndex = 89
        Me.pbImagem.TabStop = False
        '
        'txtCodigo
        '
        Me.txtCodigo.Aver = ""
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorFocus = System.Drawing.Color.White
        Me.txtCodigo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCodigo.Base = Nothing
        Me.txtCodigo.CampoTela = "1"
        Me.txtCodigo.CasasDecimais = CType(0, Byte)
        Me.txtCodigo.DBCampo = ""
        Me.txtCodigo.Existe = False
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.ListaPesquisa = ""
        Me.txtCodigo.Location = New System.Drawing.Point(7, 31)
        Me.txtCodigo.Mascara = ""
        Me.txtCodigo.MinLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Obrigatorio = False
        Me.txtCodigo.PermiteNegativo = False
        Me.txtCodigo.Service = Nothing
        Me.txtCodigo.SimularEnter = False
        Me.txtCodigo.Size = New System.Drawing.Size(215, 35)
        Me.txtCodigo.Sql = "Select * from T Where Codigo = ?"
        Me.txtCodigo.SQLite = False
        Me.txtCodigo.Tabela = Nothing
        Me.txtCodigo.TabIndex = 86
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpNumero
        Me.txtCodigo.txtNome = Nothing
        Me.txtCodigo.ValorPadrao = ""
        Me.txtCodigo.Value = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Código do Produto"
        '
        'LeitorSerialTimer
        '
        Me.LeitorSerialTimer.Interval = 500
        '
        'frmAlterarPeso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(551, 286)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlterarPeso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAlterarPeso"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbImagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BalancaTimer As System.Windows.Forms.Timer
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblRS As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPesoBruto As TextBox.Net.TextBoxEx
    Friend WithEvents lblUN As System.Windows.Forms.Label
    Friend WithEvents lblPreco As System.Windows.Forms.Label
    Friend WithEvents lblBalanca As Namtuk.MyCommandButtonNET
    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents pbImagem As System.Windows.Forms.PictureBox
    Friend WithEvents txtCodigo As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUnidade As System.Windows.Forms.Label
    Friend WithEvents chkGravarAutomatico As System.Windows.Forms.CheckBox
    Friend WithEvents LeitorSerialTimer As System.Windows.Forms.Timer
End Class
