<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComandaTransferencia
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
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNomeOperadorOrigem = New TextBox.Net.TextBoxEx()
        Me.cmdListaOperadorOrigem = New Namtuk.MyCommandButtonNET()
        Me.txtOperadorOrigem = New TextBox.Net.TextBoxEx()
        Me.lblComandaDestino = New System.Windows.Forms.Label()
        Me.txtComandaDestino = New TextBox.Net.TextBoxEx()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 20)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Vendedor/Oper.:"
        '
        'txtNomeOperadorOrigem
        '
        Me.txtNomeOperadorOrigem.Aver = ""
        Me.txtNomeOperadorOrigem.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeOperadorOrigem.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNomeOperadorOrigem.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNomeOperadorOrigem.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNomeOperadorOrigem.Base = Nothing
        Me.txtNomeOperadorOrigem.CampoTela = "1"
        Me.txtNomeOperadorOrigem.CasasDecimais = CType(0, Byte)
        Me.txtNomeOperadorOrigem.DBCampo = ""
        Me.txtNomeOperadorOrigem.Enabled = False
        Me.txtNomeOperadorOrigem.Existe = False
        Me.txtNomeOperadorOrigem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeOperadorOrigem.ListaPesquisa = ""
        Me.txtNomeOperadorOrigem.Location = New System.Drawing.Point(206, 81)
        Me.txtNomeOperadorOrigem.Mascara = ""
        Me.txtNomeOperadorOrigem.MinLength = 0
        Me.txtNomeOperadorOrigem.Name = "txtNomeOperadorOrigem"
        Me.txtNomeOperadorOrigem.Obrigatorio = False
        Me.txtNomeOperadorOrigem.PermiteNegativo = False
        Me.txtNomeOperadorOrigem.Service = Nothing
        Me.txtNomeOperadorOrigem.SimularEnter = True
        Me.txtNomeOperadorOrigem.Size = New System.Drawing.Size(293, 26)
        Me.txtNomeOperadorOrigem.Sql = "Select * from T Where Codigo = ?"
        Me.txtNomeOperadorOrigem.SQLite = False
        Me.txtNomeOperadorOrigem.Tabela = Nothing
        Me.txtNomeOperadorOrigem.TabIndex = 4
        Me.txtNomeOperadorOrigem.TabStop = False
        Me.txtNomeOperadorOrigem.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.campoString
        Me.txtNomeOperadorOrigem.txtNome = Nothing
        Me.txtNomeOperadorOrigem.ValorPadrao = ""
        Me.txtNomeOperadorOrigem.Value = ""
        '
        'cmdListaOperadorOrigem
        '
        Me.cmdListaOperadorOrigem.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaOperadorOrigem.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdListaOperadorOrigem.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdListaOperadorOrigem.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdListaOperadorOrigem.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdListaOperadorOrigem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdListaOperadorOrigem.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdListaOperadorOrigem.Depth = CType(2, Short)
        Me.cmdListaOperadorOrigem.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecClick
        Me.cmdListaOperadorOrigem.DropDownPicture = Nothing
        Me.cmdListaOperadorOrigem.DropDownWidth = CType(18, Short)
        Me.cmdListaOperadorOrigem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListaOperadorOrigem.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdListaOperadorOrigem.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdListaOperadorOrigem.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdListaOperadorOrigem.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdListaOperadorOrigem.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdListaOperadorOrigem.Image = My.Resources.Resources.Pesquisar_16
        Me.cmdListaOperadorOrigem.ImageDisabled = Nothing
        Me.cmdListaOperadorOrigem.ImageDown = Nothing
        Me.cmdListaOperadorOrigem.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageNone
        Me.cmdListaOperadorOrigem.ImageFocus = Nothing
        Me.cmdListaOperadorOrigem.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaOperadorOrigem.ImageOver = Nothing
        Me.cmdListaOperadorOrigem.Location = New System.Drawing.Point(175, 82)
        Me.cmdListaOperadorOrigem.Name = "cmdListaOperadorOrigem"
        Me.cmdListaOperadorOrigem.Size = New System.Drawing.Size(25, 24)
        Me.cmdListaOperadorOrigem.TabIndex = 3
        Me.cmdListaOperadorOrigem.TabStop = False
        Me.cmdListaOperadorOrigem.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNone
        Me.cmdListaOperadorOrigem.TextEffectSize = 1.0!
        Me.cmdListaOperadorOrigem.TextFadeCycle = CType(-1, Short)
        Me.cmdListaOperadorOrigem.TextFadeSpeed = CType(10, Short)
        Me.cmdListaOperadorOrigem.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdListaOperadorOrigem.UseVisualStyleBackColor = False
        '
        'txtOperadorOrigem
        '
        Me.txtOperadorOrigem.Aver = "OPERADOR ORIGEM"
        Me.txtOperadorOrigem.BackColor = System.Drawing.Color.MistyRose
        Me.txtOperadorOrigem.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOperadorOrigem.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtOperadorOrigem.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtOperadorOrigem.Base = Nothing
        Me.txtOperadorOrigem.CampoTela = "1"
        Me.txtOperadorOrigem.CasasDecimais = CType(0, Byte)
        Me.txtOperadorOrigem.DBCampo = ""
        Me.txtOperadorOrigem.Existe = False
        Me.txtOperadorOrigem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOperadorOrigem.ListaPesquisa = ""
        Me.txtOperadorOrigem.Location = New System.Drawing.Point(21, 81)
        Me.txtOperadorOrigem.Mascara = ""
        Me.txtOperadorOrigem.MinLength = 0
        Me.txtOperadorOrigem.Name = "txtOperadorOrigem"
        Me.txtOperadorOrigem.Obrigatorio = True
        Me.txtOperadorOrigem.PermiteNegativo = False
        Me.txtOperadorOrigem.Service = Nothing
        Me.txtOperadorOrigem.SimularEnter = True
        Me.txtOperadorOrigem.Size = New System.Drawing.Size(148, 26)
        Me.txtOperadorOrigem.Sql = "Select * from T Where Codigo = ?"
        Me.txtOperadorOrigem.SQLite = False
        Me.txtOperadorOrigem.Tabela = Nothing
        Me.txtOperadorOrigem.TabIndex = 0
        Me.txtOperadorOrigem.Text = "0"
        Me.txtOperadorOrigem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOperadorOrigem.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.campoNumerico
        Me.txtOperadorOrigem.txtNome = Nothing
        Me.txtOperadorOrigem.ValorPadrao = "0"
        Me.txtOperadorOrigem.Value = "0"
        '
        'lblComandaDestino
        '
        Me.lblComandaDestino.AutoSize = True
        Me.lblComandaDestino.BackColor = System.Drawing.Color.White
        Me.lblComandaDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComandaDestino.Location = New System.Drawing.Point(17, 116)
        Me.lblComandaDestino.Name = "lblComandaDestino"
        Me.lblComandaDestino.Size = New System.Drawing.Size(141, 20)
        Me.lblComandaDestino.TabIndex = 7
        Me.lblComandaDestino.Text = "Comanda Destino:"
        '
        'txtComandaDestino
        '
        Me.txtComandaDestino.Aver = "COMANDA DESTINO"
        Me.txtComandaDestino.BackColor = System.Drawing.Color.MistyRose
        Me.txtComandaDestino.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComandaDestino.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtComandaDestino.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtComandaDestino.Base = Nothing
        Me.txtComandaDestino.CampoTela = "1"
        Me.txtComandaDestino.CasasDecimais = CType(0, Byte)
        Me.txtComandaDestino.DBCampo = ""
        Me.txtComandaDestino.Existe = False
        Me.txtComandaDestino.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComandaDestino.ListaPesquisa = ""
        Me.txtComandaDestino.Location = New System.Drawing.Point(21, 139)
        Me.txtComandaDestino.Mascara = ""
        Me.txtComandaDestino.MinLength = 0
        Me.txtComandaDestino.Name = "txtComandaDestino"
        Me.txtComandaDestino.Obrigatorio = True
        Me.txtComandaDestino.PermiteNegativo = False
        Me.txtComandaDestino.Service = Nothing
        Me.txtComandaDestino.SimularEnter = True
        Me.txtComandaDestino.Size = New System.Drawing.Size(148, 26)
        Me.txtComandaDestino.Sql = "Select * from T Where Codigo = ?"
        Me.txtComandaDestino.SQLite = False
        Me.txtComandaDestino.Tabela = Nothing
        Me.txtComandaDestino.TabIndex = 2
        Me.txtComandaDestino.Text = "0"
        Me.txtComandaDestino.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComandaDestino.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.campoNumerico
        Me.txtComandaDestino.txtNome = Nothing
        Me.txtComandaDestino.ValorPadrao = "0"
        Me.txtComandaDestino.Value = "0"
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
        Me.lblTitulo.Size = New System.Drawing.Size(511, 44)
        Me.lblTitulo.TabIndex = 102
        Me.lblTitulo.Text = "Transferir Comanda"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(1, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(511, 134)
        Me.Panel1.TabIndex = 103
        '
        'frmComandaTransferencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(513, 182)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblComandaDestino)
        Me.Controls.Add(Me.txtComandaDestino)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNomeOperadorOrigem)
        Me.Controls.Add(Me.cmdListaOperadorOrigem)
        Me.Controls.Add(Me.txtOperadorOrigem)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComandaTransferencia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferir Comanda"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNomeOperadorOrigem As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaOperadorOrigem As Namtuk.MyCommandButtonNET
    Friend WithEvents txtOperadorOrigem As TextBox.Net.TextBoxEx
    Friend WithEvents lblComandaDestino As System.Windows.Forms.Label
    Friend WithEvents txtComandaDestino As TextBox.Net.TextBoxEx
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
