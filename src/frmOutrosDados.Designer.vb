<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOutrosDados
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtObservacao = New TextBox.Net.TextBoxEx()
        Me.lblObservacao = New System.Windows.Forms.Label()
        Me.txtNViasComprovantePresente = New TextBox.Net.TextBoxEx()
        Me.lblNViasComprovantePresente = New System.Windows.Forms.Label()
        Me.cmbTipoFrete = New System.Windows.Forms.ComboBox()
        Me.lblTipoFrete = New System.Windows.Forms.Label()
        Me.txtTransportadoraNome = New TextBox.Net.TextBoxEx()
        Me.cmdListaTransportadora = New Namtuk.MyCommandButtonNET()
        Me.txtTransportadora = New TextBox.Net.TextBoxEx()
        Me.lblTransportadora = New System.Windows.Forms.Label()
        Me.txtClienteNome = New TextBox.Net.TextBoxEx()
        Me.cmdListaCliente = New Namtuk.MyCommandButtonNET()
        Me.txtCliente = New TextBox.Net.TextBoxEx()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.txtVendedorNome = New TextBox.Net.TextBoxEx()
        Me.cmdListaVendedor = New Namtuk.MyCommandButtonNET()
        Me.txtVendedor = New TextBox.Net.TextBoxEx()
        Me.txtMotorista = New TextBox.Net.TextBoxEx()
        Me.lblMotorista = New System.Windows.Forms.Label()
        Me.txtFrota = New TextBox.Net.TextBoxEx()
        Me.lblFrota = New System.Windows.Forms.Label()
        Me.txtKm = New TextBox.Net.TextBoxEx()
        Me.lblKm = New System.Windows.Forms.Label()
        Me.txtPlaca = New TextBox.Net.TextBoxEx()
        Me.lblPlaca = New System.Windows.Forms.Label()
        Me.lblVendedor = New System.Windows.Forms.Label()
        Me.cmdSalvar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(1, 1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(612, 44)
        Me.lblTitulo.TabIndex = 104
        Me.lblTitulo.Text = "Informar"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtObservacao)
        Me.Panel1.Controls.Add(Me.lblObservacao)
        Me.Panel1.Controls.Add(Me.txtNViasComprovantePresente)
        Me.Panel1.Controls.Add(Me.lblNViasComprovantePresente)
        Me.Panel1.Controls.Add(Me.cmbTipoFrete)
        Me.Panel1.Controls.Add(Me.lblTipoFrete)
        Me.Panel1.Controls.Add(Me.txtTransportadoraNome)
        Me.Panel1.Controls.Add(Me.cmdListaTransportadora)
        Me.Panel1.Controls.Add(Me.txtTransportadora)
        Me.Panel1.Controls.Add(Me.lblTransportadora)
        Me.Panel1.Controls.Add(Me.txtClienteNome)
        Me.Panel1.Controls.Add(Me.cmdListaCliente)
        Me.Panel1.Controls.Add(Me.txtCliente)
        Me.Panel1.Controls.Add(Me.lblCliente)
        Me.Panel1.Controls.Add(Me.txtVendedorNome)
        Me.Panel1.Controls.Add(Me.cmdListaVendedor)
        Me.Panel1.Controls.Add(Me.txtVendedor)
        Me.Panel1.Controls.Add(Me.txtMotorista)
        Me.Panel1.Controls.Add(Me.lblMotorista)
        Me.Panel1.Controls.Add(Me.txtFrota)
        Me.Panel1.Controls.Add(Me.lblFrota)
        Me.Panel1.Controls.Add(Me.txtKm)
        Me.Panel1.Controls.Add(Me.lblKm)
        Me.Panel1.Controls.Add(Me.txtPlaca)
        Me.Panel1.Controls.Add(Me.lblPlaca)
        Me.Panel1.Controls.Add(Me.lblVendedor)
        Me.Panel1.Location = New System.Drawing.Point(1, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(612, 278)
        Me.Panel1.TabIndex = 105
        '
        'txtObservacao
        '
        Me.txtObservacao.Aver = "OBSERVAÇÃO"
        Me.txtObservacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtObservacao.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtObservacao.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtObservacao.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtObservacao.Base = Nothing
        Me.txtObservacao.CampoTela = "1"
        Me.txtObservacao.CasasDecimais = CType(0, Byte)
        Me.txtObservacao.DBCampo = ""
        Me.txtObservacao.Existe = True
        Me.txtObservacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.ListaPesquisa = ""
        Me.txtObservacao.Location = New System.Drawing.Point(164, 146)
        Me.txtObservacao.Mascara = ""
        Me.txtObservacao.MaxLength = 200
        Me.txtObservacao.MinLength = 0
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Obrigatorio = False
        Me.txtObservacao.PermiteNegativo = False
        Me.txtObservacao.Service = Nothing
        Me.txtObservacao.SimularEnter = True
        Me.txtObservacao.Size = New System.Drawing.Size(437, 26)
        Me.txtObservacao.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtObservacao.SQLite = False
        Me.txtObservacao.Tabela = Nothing
        Me.txtObservacao.TabIndex = 4
        Me.txtObservacao.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtObservacao.txtNome = Nothing
        Me.txtObservacao.ValorPadrao = ""
        Me.txtObservacao.Value = ""
        '
        'lblObservacao
        '
        Me.lblObservacao.AutoSize = True
        Me.lblObservacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObservacao.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblObservacao.Location = New System.Drawing.Point(33, 147)
        Me.lblObservacao.Name = "lblObservacao"
        Me.lblObservacao.Size = New System.Drawing.Size(128, 25)
        Me.lblObservacao.TabIndex = 33
        Me.lblObservacao.Text = "Observação"
        '
        'txtNViasComprovantePresente
        '
        Me.txtNViasComprovantePresente.Aver = "KM"
        Me.txtNViasComprovantePresente.BackColor = System.Drawing.SystemColors.Window
        Me.txtNViasComprovantePresente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNViasComprovantePresente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNViasComprovantePresente.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNViasComprovantePresente.Base = Nothing
        Me.txtNViasComprovantePresente.CampoTela = "1"
        Me.txtNViasComprovantePresente.CasasDecimais = CType(0, Byte)
        Me.txtNViasComprovantePresente.DBCampo = ""
        Me.txtNViasComprovantePresente.Existe = True
        Me.txtNViasComprovantePresente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNViasComprovantePresente.ListaPesquisa = ""
        Me.txtNViasComprovantePresente.Location = New System.Drawing.Point(512, 242)
        Me.txtNViasComprovantePresente.Mascara = ""
        Me.txtNViasComprovantePresente.MaxLength = 10
        Me.txtNViasComprovantePresente.MinLength = 0
        Me.txtNViasComprovantePresente.Name = "txtNViasComprovantePresente"
        Me.txtNViasComprovantePresente.Obrigatorio = False
        Me.txtNViasComprovantePresente.PermiteNegativo = False
        Me.txtNViasComprovantePresente.Service = Nothing
        Me.txtNViasComprovantePresente.SimularEnter = True
        Me.txtNViasComprovantePresente.Size = New System.Drawing.Size(89, 26)
        Me.txtNViasComprovantePresente.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtNViasComprovantePresente.SQLite = False
        Me.txtNViasComprovantePresente.Tabela = Nothing
        Me.txtNViasComprovantePresente.TabIndex = 9
        Me.txtNViasComprovantePresente.Text = "0"
        Me.txtNViasComprovantePresente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNViasComprovantePresente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico_inteiro
        Me.txtNViasComprovantePresente.txtNome = Nothing
        Me.txtNViasComprovantePresente.ValorPadrao = "0"
        Me.txtNViasComprovantePresente.Value = "0"
        '
        'lblNViasComprovantePresente
        '
        Me.lblNViasComprovantePresente.AutoSize = True
        Me.lblNViasComprovantePresente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNViasComprovantePresente.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblNViasComprovantePresente.Location = New System.Drawing.Point(206, 243)
        Me.lblNViasComprovantePresente.Name = "lblNViasComprovantePresente"
        Me.lblNViasComprovantePresente.Size = New System.Drawing.Size(300, 25)
        Me.lblNViasComprovantePresente.TabIndex = 31
        Me.lblNViasComprovantePresente.Text = "Nº vias comprovante presente"
        '
        'cmbTipoFrete
        '
        Me.cmbTipoFrete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoFrete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoFrete.FormattingEnabled = True
        Me.cmbTipoFrete.Items.AddRange(New Object() {"0 - Contratação do Frete por conta do Remetente (CIF)", "1 - Contratação do Frete por conta do Destinatário (FOB)", "2 - Contratação do Frete por conta de Terceiros", "3 - Transporte Próprio por conta do Remetente", "4 -Transporte Próprio por conta do Destinatário", "9 - Sem Ocorrência de Transporte"})
        Me.cmbTipoFrete.Location = New System.Drawing.Point(164, 112)
        Me.cmbTipoFrete.Name = "cmbTipoFrete"
        Me.cmbTipoFrete.Size = New System.Drawing.Size(437, 28)
        Me.cmbTipoFrete.TabIndex = 3
        '
        'lblTipoFrete
        '
        Me.lblTipoFrete.AutoSize = True
        Me.lblTipoFrete.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoFrete.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTipoFrete.Location = New System.Drawing.Point(99, 114)
        Me.lblTipoFrete.Name = "lblTipoFrete"
        Me.lblTipoFrete.Size = New System.Drawing.Size(62, 25)
        Me.lblTipoFrete.TabIndex = 30
        Me.lblTipoFrete.Text = "Frete"
        '
        'txtTransportadoraNome
        '
        Me.txtTransportadoraNome.Aver = ""
        Me.txtTransportadoraNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtTransportadoraNome.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTransportadoraNome.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTransportadoraNome.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTransportadoraNome.Base = Nothing
        Me.txtTransportadoraNome.CampoTela = "1"
        Me.txtTransportadoraNome.CasasDecimais = CType(0, Byte)
        Me.txtTransportadoraNome.DBCampo = ""
        Me.txtTransportadoraNome.Enabled = False
        Me.txtTransportadoraNome.Existe = False
        Me.txtTransportadoraNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransportadoraNome.ListaPesquisa = ""
        Me.txtTransportadoraNome.Location = New System.Drawing.Point(284, 80)
        Me.txtTransportadoraNome.Mascara = ""
        Me.txtTransportadoraNome.MinLength = 0
        Me.txtTransportadoraNome.Name = "txtTransportadoraNome"
        Me.txtTransportadoraNome.Obrigatorio = False
        Me.txtTransportadoraNome.PermiteNegativo = False
        Me.txtTransportadoraNome.Service = Nothing
        Me.txtTransportadoraNome.SimularEnter = True
        Me.txtTransportadoraNome.Size = New System.Drawing.Size(317, 26)
        Me.txtTransportadoraNome.Sql = "Select * from T Where Codigo = ?"
        Me.txtTransportadoraNome.SQLite = False
        Me.txtTransportadoraNome.Tabela = Nothing
        Me.txtTransportadoraNome.TabIndex = 28
        Me.txtTransportadoraNome.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtTransportadoraNome.txtNome = Nothing
        Me.txtTransportadoraNome.ValorPadrao = ""
        Me.txtTransportadoraNome.Value = ""
        '
        'cmdListaTransportadora
        '
        Me.cmdListaTransportadora.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaTransportadora.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaTransportadora.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaTransportadora.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaTransportadora.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaTransportadora.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaTransportadora.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaTransportadora.Depth = CType(2, Short)
        Me.cmdListaTransportadora.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOnDown
        Me.cmdListaTransportadora.DropDownPicture = Nothing
        Me.cmdListaTransportadora.DropDownWidth = CType(18, Short)
        Me.cmdListaTransportadora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaTransportadora.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaTransportadora.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaTransportadora.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaTransportadora.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaTransportadora.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaTransportadora.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaTransportadora.ImageDisabled = Nothing
        Me.cmdListaTransportadora.ImageDown = Nothing
        Me.cmdListaTransportadora.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdListaTransportadora.ImageFocus = Nothing
        Me.cmdListaTransportadora.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaTransportadora.ImageOver = Nothing
        Me.cmdListaTransportadora.Location = New System.Drawing.Point(253, 81)
        Me.cmdListaTransportadora.Name = "cmdListaTransportadora"
        Me.cmdListaTransportadora.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaTransportadora.TabIndex = 29
        Me.cmdListaTransportadora.TabStop = False
        Me.cmdListaTransportadora.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdListaTransportadora.TextEffectSize = 1.0!
        Me.cmdListaTransportadora.TextFadeCycle = CType(-1, Short)
        Me.cmdListaTransportadora.TextFadeSpeed = CType(10, Short)
        Me.cmdListaTransportadora.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaTransportadora.UseVisualStyleBackColor = False
        '
        'txtTransportadora
        '
        Me.txtTransportadora.Aver = "TRANSPORTADORA"
        Me.txtTransportadora.BackColor = System.Drawing.SystemColors.Window
        Me.txtTransportadora.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTransportadora.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTransportadora.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTransportadora.Base = Nothing
        Me.txtTransportadora.CampoTela = "1"
        Me.txtTransportadora.CasasDecimais = CType(0, Byte)
        Me.txtTransportadora.DBCampo = ""
        Me.txtTransportadora.Existe = True
        Me.txtTransportadora.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransportadora.ListaPesquisa = ""
        Me.txtTransportadora.Location = New System.Drawing.Point(164, 80)
        Me.txtTransportadora.Mascara = ""
        Me.txtTransportadora.MinLength = 0
        Me.txtTransportadora.Name = "txtTransportadora"
        Me.txtTransportadora.Obrigatorio = False
        Me.txtTransportadora.PermiteNegativo = False
        Me.txtTransportadora.Service = Nothing
        Me.txtTransportadora.SimularEnter = True
        Me.txtTransportadora.Size = New System.Drawing.Size(83, 26)
        Me.txtTransportadora.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtTransportadora.SQLite = False
        Me.txtTransportadora.Tabela = Nothing
        Me.txtTransportadora.TabIndex = 2
        Me.txtTransportadora.Text = "0"
        Me.txtTransportadora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTransportadora.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico_inteiro
        Me.txtTransportadora.txtNome = Me.txtTransportadoraNome
        Me.txtTransportadora.ValorPadrao = "0"
        Me.txtTransportadora.Value = "0"
        '
        'lblTransportadora
        '
        Me.lblTransportadora.AutoSize = True
        Me.lblTransportadora.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransportadora.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTransportadora.Location = New System.Drawing.Point(2, 81)
        Me.lblTransportadora.Name = "lblTransportadora"
        Me.lblTransportadora.Size = New System.Drawing.Size(159, 25)
        Me.lblTransportadora.TabIndex = 27
        Me.lblTransportadora.Text = "Transportadora"
        '
        'txtClienteNome
        '
        Me.txtClienteNome.Aver = ""
        Me.txtClienteNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtClienteNome.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtClienteNome.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtClienteNome.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtClienteNome.Base = Nothing
        Me.txtClienteNome.CampoTela = "1"
        Me.txtClienteNome.CasasDecimais = CType(0, Byte)
        Me.txtClienteNome.DBCampo = ""
        Me.txtClienteNome.Enabled = False
        Me.txtClienteNome.Existe = False
        Me.txtClienteNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClienteNome.ListaPesquisa = ""
        Me.txtClienteNome.Location = New System.Drawing.Point(284, 48)
        Me.txtClienteNome.Mascara = ""
        Me.txtClienteNome.MinLength = 0
        Me.txtClienteNome.Name = "txtClienteNome"
        Me.txtClienteNome.Obrigatorio = False
        Me.txtClienteNome.PermiteNegativo = False
        Me.txtClienteNome.Service = Nothing
        Me.txtClienteNome.SimularEnter = True
        Me.txtClienteNome.Size = New System.Drawing.Size(317, 26)
        Me.txtClienteNome.Sql = "Select * from T Where Codigo = ?"
        Me.txtClienteNome.SQLite = False
        Me.txtClienteNome.Tabela = Nothing
        Me.txtClienteNome.TabIndex = 24
        Me.txtClienteNome.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtClienteNome.txtNome = Nothing
        Me.txtClienteNome.ValorPadrao = ""
        Me.txtClienteNome.Value = ""
        '
        'cmdListaCliente
        '
        Me.cmdListaCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaCliente.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaCliente.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaCliente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaCliente.Depth = CType(2, Short)
        Me.cmdListaCliente.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOnDown
        Me.cmdListaCliente.DropDownPicture = Nothing
        Me.cmdListaCliente.DropDownWidth = CType(18, Short)
        Me.cmdListaCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaCliente.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaCliente.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaCliente.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaCliente.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaCliente.ImageDisabled = Nothing
        Me.cmdListaCliente.ImageDown = Nothing
        Me.cmdListaCliente.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdListaCliente.ImageFocus = Nothing
        Me.cmdListaCliente.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.ImageOver = Nothing
        Me.cmdListaCliente.Location = New System.Drawing.Point(253, 49)
        Me.cmdListaCliente.Name = "cmdListaCliente"
        Me.cmdListaCliente.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaCliente.TabIndex = 25
        Me.cmdListaCliente.TabStop = False
        Me.cmdListaCliente.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdListaCliente.TextEffectSize = 1.0!
        Me.cmdListaCliente.TextFadeCycle = CType(-1, Short)
        Me.cmdListaCliente.TextFadeSpeed = CType(10, Short)
        Me.cmdListaCliente.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaCliente.UseVisualStyleBackColor = False
        '
        'txtCliente
        '
        Me.txtCliente.Aver = "CLIENTE"
        Me.txtCliente.BackColor = System.Drawing.SystemColors.Window
        Me.txtCliente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCliente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCliente.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCliente.Base = Nothing
        Me.txtCliente.CampoTela = "1"
        Me.txtCliente.CasasDecimais = CType(0, Byte)
        Me.txtCliente.DBCampo = ""
        Me.txtCliente.Existe = True
        Me.txtCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCliente.ListaPesquisa = ""
        Me.txtCliente.Location = New System.Drawing.Point(164, 48)
        Me.txtCliente.Mascara = ""
        Me.txtCliente.MinLength = 0
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Obrigatorio = False
        Me.txtCliente.PermiteNegativo = False
        Me.txtCliente.Service = Nothing
        Me.txtCliente.SimularEnter = True
        Me.txtCliente.Size = New System.Drawing.Size(83, 26)
        Me.txtCliente.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtCliente.SQLite = False
        Me.txtCliente.Tabela = Nothing
        Me.txtCliente.TabIndex = 1
        Me.txtCliente.Text = "0"
        Me.txtCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCliente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico_inteiro
        Me.txtCliente.txtNome = Me.txtClienteNome
        Me.txtCliente.ValorPadrao = "0"
        Me.txtCliente.Value = "0"
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCliente.Location = New System.Drawing.Point(82, 49)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(79, 25)
        Me.lblCliente.TabIndex = 22
        Me.lblCliente.Text = "Cliente"
        '
        'txtVendedorNome
        '
        Me.txtVendedorNome.Aver = ""
        Me.txtVendedorNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtVendedorNome.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtVendedorNome.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtVendedorNome.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVendedorNome.Base = Nothing
        Me.txtVendedorNome.CampoTela = "1"
        Me.txtVendedorNome.CasasDecimais = CType(0, Byte)
        Me.txtVendedorNome.DBCampo = ""
        Me.txtVendedorNome.Enabled = False
        Me.txtVendedorNome.Existe = False
        Me.txtVendedorNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendedorNome.ListaPesquisa = ""
        Me.txtVendedorNome.Location = New System.Drawing.Point(284, 16)
        Me.txtVendedorNome.Mascara = ""
        Me.txtVendedorNome.MinLength = 0
        Me.txtVendedorNome.Name = "txtVendedorNome"
        Me.txtVendedorNome.Obrigatorio = False
        Me.txtVendedorNome.PermiteNegativo = False
        Me.txtVendedorNome.Service = Nothing
        Me.txtVendedorNome.SimularEnter = True
        Me.txtVendedorNome.Size = New System.Drawing.Size(317, 26)
        Me.txtVendedorNome.Sql = "Select * from T Where Codigo = ?"
        Me.txtVendedorNome.SQLite = False
        Me.txtVendedorNome.Tabela = Nothing
        Me.txtVendedorNome.TabIndex = 20
        Me.txtVendedorNome.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtVendedorNome.txtNome = Nothing
        Me.txtVendedorNome.ValorPadrao = ""
        Me.txtVendedorNome.Value = ""
        '
        'cmdListaVendedor
        '
        Me.cmdListaVendedor.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaVendedor.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaVendedor.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaVendedor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaVendedor.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaVendedor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaVendedor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaVendedor.Depth = CType(2, Short)
        Me.cmdListaVendedor.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOnDown
        Me.cmdListaVendedor.DropDownPicture = Nothing
        Me.cmdListaVendedor.DropDownWidth = CType(18, Short)
        Me.cmdListaVendedor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaVendedor.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaVendedor.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaVendedor.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaVendedor.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaVendedor.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaVendedor.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaVendedor.ImageDisabled = Nothing
        Me.cmdListaVendedor.ImageDown = Nothing
        Me.cmdListaVendedor.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdListaVendedor.ImageFocus = Nothing
        Me.cmdListaVendedor.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaVendedor.ImageOver = Nothing
        Me.cmdListaVendedor.Location = New System.Drawing.Point(253, 17)
        Me.cmdListaVendedor.Name = "cmdListaVendedor"
        Me.cmdListaVendedor.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaVendedor.TabIndex = 21
        Me.cmdListaVendedor.TabStop = False
        Me.cmdListaVendedor.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdListaVendedor.TextEffectSize = 1.0!
        Me.cmdListaVendedor.TextFadeCycle = CType(-1, Short)
        Me.cmdListaVendedor.TextFadeSpeed = CType(10, Short)
        Me.cmdListaVendedor.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaVendedor.UseVisualStyleBackColor = False
        '
        'txtVendedor
        '
        Me.txtVendedor.Aver = "VENDEDOR"
        Me.txtVendedor.BackColor = System.Drawing.SystemColors.Window
        Me.txtVendedor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtVendedor.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtVendedor.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtVendedor.Base = Nothing
        Me.txtVendedor.CampoTela = "1"
        Me.txtVendedor.CasasDecimais = CType(0, Byte)
        Me.txtVendedor.DBCampo = ""
        Me.txtVendedor.Existe = True
        Me.txtVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendedor.ListaPesquisa = ""
        Me.txtVendedor.Location = New System.Drawing.Point(164, 16)
        Me.txtVendedor.Mascara = ""
        Me.txtVendedor.MinLength = 0
        Me.txtVendedor.Name = "txtVendedor"
        Me.txtVendedor.Obrigatorio = False
        Me.txtVendedor.PermiteNegativo = False
        Me.txtVendedor.Service = Nothing
        Me.txtVendedor.SimularEnter = True
        Me.txtVendedor.Size = New System.Drawing.Size(83, 26)
        Me.txtVendedor.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtVendedor.SQLite = False
        Me.txtVendedor.Tabela = Nothing
        Me.txtVendedor.TabIndex = 0
        Me.txtVendedor.Text = "0"
        Me.txtVendedor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVendedor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico_inteiro
        Me.txtVendedor.txtNome = Me.txtVendedorNome
        Me.txtVendedor.ValorPadrao = "0"
        Me.txtVendedor.Value = "0"
        '
        'txtMotorista
        '
        Me.txtMotorista.Aver = "MOTORISTA"
        Me.txtMotorista.BackColor = System.Drawing.SystemColors.Window
        Me.txtMotorista.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMotorista.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtMotorista.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtMotorista.Base = Nothing
        Me.txtMotorista.CampoTela = "1"
        Me.txtMotorista.CasasDecimais = CType(0, Byte)
        Me.txtMotorista.DBCampo = ""
        Me.txtMotorista.Existe = True
        Me.txtMotorista.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotorista.ListaPesquisa = ""
        Me.txtMotorista.Location = New System.Drawing.Point(164, 210)
        Me.txtMotorista.Mascara = ""
        Me.txtMotorista.MaxLength = 10
        Me.txtMotorista.MinLength = 0
        Me.txtMotorista.Name = "txtMotorista"
        Me.txtMotorista.Obrigatorio = False
        Me.txtMotorista.PermiteNegativo = False
        Me.txtMotorista.Service = Nothing
        Me.txtMotorista.SimularEnter = True
        Me.txtMotorista.Size = New System.Drawing.Size(437, 26)
        Me.txtMotorista.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtMotorista.SQLite = False
        Me.txtMotorista.Tabela = Nothing
        Me.txtMotorista.TabIndex = 8
        Me.txtMotorista.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtMotorista.txtNome = Nothing
        Me.txtMotorista.ValorPadrao = ""
        Me.txtMotorista.Value = ""
        '
        'lblMotorista
        '
        Me.lblMotorista.AutoSize = True
        Me.lblMotorista.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotorista.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMotorista.Location = New System.Drawing.Point(60, 211)
        Me.lblMotorista.Name = "lblMotorista"
        Me.lblMotorista.Size = New System.Drawing.Size(101, 25)
        Me.lblMotorista.TabIndex = 8
        Me.lblMotorista.Text = "Motorista"
        '
        'txtFrota
        '
        Me.txtFrota.Aver = "FROTA"
        Me.txtFrota.BackColor = System.Drawing.SystemColors.Window
        Me.txtFrota.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFrota.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtFrota.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtFrota.Base = Nothing
        Me.txtFrota.CampoTela = "1"
        Me.txtFrota.CasasDecimais = CType(0, Byte)
        Me.txtFrota.DBCampo = ""
        Me.txtFrota.Existe = True
        Me.txtFrota.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrota.ListaPesquisa = ""
        Me.txtFrota.Location = New System.Drawing.Point(480, 178)
        Me.txtFrota.Mascara = ""
        Me.txtFrota.MaxLength = 10
        Me.txtFrota.MinLength = 0
        Me.txtFrota.Name = "txtFrota"
        Me.txtFrota.Obrigatorio = False
        Me.txtFrota.PermiteNegativo = False
        Me.txtFrota.Service = Nothing
        Me.txtFrota.SimularEnter = True
        Me.txtFrota.Size = New System.Drawing.Size(121, 26)
        Me.txtFrota.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtFrota.SQLite = False
        Me.txtFrota.Tabela = Nothing
        Me.txtFrota.TabIndex = 7
        Me.txtFrota.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtFrota.txtNome = Nothing
        Me.txtFrota.ValorPadrao = ""
        Me.txtFrota.Value = ""
        '
        'lblFrota
        '
        Me.lblFrota.AutoSize = True
        Me.lblFrota.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrota.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblFrota.Location = New System.Drawing.Point(415, 179)
        Me.lblFrota.Name = "lblFrota"
        Me.lblFrota.Size = New System.Drawing.Size(62, 25)
        Me.lblFrota.TabIndex = 6
        Me.lblFrota.Text = "Frota"
        '
        'txtKm
        '
        Me.txtKm.Aver = "KM"
        Me.txtKm.BackColor = System.Drawing.SystemColors.Window
        Me.txtKm.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKm.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtKm.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtKm.Base = Nothing
        Me.txtKm.CampoTela = "1"
        Me.txtKm.CasasDecimais = CType(0, Byte)
        Me.txtKm.DBCampo = ""
        Me.txtKm.Existe = True
        Me.txtKm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKm.ListaPesquisa = ""
        Me.txtKm.Location = New System.Drawing.Point(307, 178)
        Me.txtKm.Mascara = ""
        Me.txtKm.MaxLength = 10
        Me.txtKm.MinLength = 0
        Me.txtKm.Name = "txtKm"
        Me.txtKm.Obrigatorio = False
        Me.txtKm.PermiteNegativo = False
        Me.txtKm.Service = Nothing
        Me.txtKm.SimularEnter = True
        Me.txtKm.Size = New System.Drawing.Size(89, 26)
        Me.txtKm.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtKm.SQLite = False
        Me.txtKm.Tabela = Nothing
        Me.txtKm.TabIndex = 6
        Me.txtKm.Text = "0"
        Me.txtKm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKm.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico_inteiro
        Me.txtKm.txtNome = Nothing
        Me.txtKm.ValorPadrao = "0"
        Me.txtKm.Value = "0"
        '
        'lblKm
        '
        Me.lblKm.AutoSize = True
        Me.lblKm.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKm.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblKm.Location = New System.Drawing.Point(261, 179)
        Me.lblKm.Name = "lblKm"
        Me.lblKm.Size = New System.Drawing.Size(43, 25)
        Me.lblKm.TabIndex = 4
        Me.lblKm.Text = "Km"
        '
        'txtPlaca
        '
        Me.txtPlaca.Aver = "PLACA"
        Me.txtPlaca.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlaca.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPlaca.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtPlaca.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtPlaca.Base = Nothing
        Me.txtPlaca.CampoTela = "1"
        Me.txtPlaca.CasasDecimais = CType(0, Byte)
        Me.txtPlaca.DBCampo = ""
        Me.txtPlaca.Existe = True
        Me.txtPlaca.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaca.ListaPesquisa = ""
        Me.txtPlaca.Location = New System.Drawing.Point(164, 178)
        Me.txtPlaca.Mascara = ""
        Me.txtPlaca.MaxLength = 7
        Me.txtPlaca.MinLength = 0
        Me.txtPlaca.Name = "txtPlaca"
        Me.txtPlaca.Obrigatorio = False
        Me.txtPlaca.PermiteNegativo = False
        Me.txtPlaca.Service = Nothing
        Me.txtPlaca.SimularEnter = True
        Me.txtPlaca.Size = New System.Drawing.Size(83, 26)
        Me.txtPlaca.Sql = "SELECT * FROM Forcli WHERE Codigo = ?"
        Me.txtPlaca.SQLite = False
        Me.txtPlaca.Tabela = Nothing
        Me.txtPlaca.TabIndex = 5
        Me.txtPlaca.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.[String]
        Me.txtPlaca.txtNome = Nothing
        Me.txtPlaca.ValorPadrao = ""
        Me.txtPlaca.Value = ""
        '
        'lblPlaca
        '
        Me.lblPlaca.AutoSize = True
        Me.lblPlaca.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaca.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblPlaca.Location = New System.Drawing.Point(95, 179)
        Me.lblPlaca.Name = "lblPlaca"
        Me.lblPlaca.Size = New System.Drawing.Size(66, 25)
        Me.lblPlaca.TabIndex = 2
        Me.lblPlaca.Text = "Placa"
        '
        'lblVendedor
        '
        Me.lblVendedor.AutoSize = True
        Me.lblVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendedor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblVendedor.Location = New System.Drawing.Point(56, 17)
        Me.lblVendedor.Name = "lblVendedor"
        Me.lblVendedor.Size = New System.Drawing.Size(105, 25)
        Me.lblVendedor.TabIndex = 0
        Me.lblVendedor.Text = "Vendedor"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSalvar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecGradient
        Me.cmdSalvar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdSalvar.BorderColor = System.Drawing.Color.Red
        Me.cmdSalvar.Depth = CType(2, Short)
        Me.cmdSalvar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOnDown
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
        Me.cmdSalvar.Location = New System.Drawing.Point(125, 325)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdSalvar.Size = New System.Drawing.Size(180, 43)
        Me.cmdSalvar.TabIndex = 10
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdSalvar.TextEffectSize = 1.0!
        Me.cmdSalvar.TextFadeCycle = CType(-1, Short)
        Me.cmdSalvar.TextFadeSpeed = CType(10, Short)
        Me.cmdSalvar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecGradient
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecOnDown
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
        Me.cmdCancelar.Location = New System.Drawing.Point(309, 325)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 107
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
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
        Me.Label3.Location = New System.Drawing.Point(1, 323)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(612, 47)
        Me.Label3.TabIndex = 108
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOutrosDados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(614, 371)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutrosDados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informe o código do vendedor"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSalvar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMotorista As TextBox.Net.TextBoxEx
    Friend WithEvents lblMotorista As System.Windows.Forms.Label
    Friend WithEvents txtFrota As TextBox.Net.TextBoxEx
    Friend WithEvents lblFrota As System.Windows.Forms.Label
    Friend WithEvents txtKm As TextBox.Net.TextBoxEx
    Friend WithEvents lblKm As System.Windows.Forms.Label
    Friend WithEvents txtPlaca As TextBox.Net.TextBoxEx
    Friend WithEvents lblPlaca As System.Windows.Forms.Label
    Friend WithEvents lblVendedor As System.Windows.Forms.Label
    Friend WithEvents txtVendedorNome As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaVendedor As Namtuk.MyCommandButtonNET
    Friend WithEvents txtVendedor As TextBox.Net.TextBoxEx
    Friend WithEvents txtClienteNome As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaCliente As Namtuk.MyCommandButtonNET
    Friend WithEvents txtCliente As TextBox.Net.TextBoxEx
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents txtTransportadoraNome As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaTransportadora As Namtuk.MyCommandButtonNET
    Friend WithEvents txtTransportadora As TextBox.Net.TextBoxEx
    Friend WithEvents lblTransportadora As System.Windows.Forms.Label
    Friend WithEvents lblTipoFrete As System.Windows.Forms.Label
    Friend WithEvents cmbTipoFrete As System.Windows.Forms.ComboBox
    Friend WithEvents txtNViasComprovantePresente As TextBox.Net.TextBoxEx
    Friend WithEvents lblNViasComprovantePresente As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As TextBox.Net.TextBoxEx
    Friend WithEvents lblObservacao As System.Windows.Forms.Label
End Class
