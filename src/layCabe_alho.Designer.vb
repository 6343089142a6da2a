<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class layCabeçalho
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.TimerRelogio = New System.Windows.Forms.Timer(Me.components)
        Me.pbDranolixLogo = New System.Windows.Forms.PictureBox()
        Me.lblEmpresaNome = New System.Windows.Forms.Label()
        Me.lblCaixa = New System.Windows.Forms.Label()
        Me.lblOperadorNome = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.lblInformaçõesCarga = New System.Windows.Forms.Label()
        Me.lblPAFNFCe = New System.Windows.Forms.Label()
        CType(Me.pbDranolixLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerRelogio
        '
        Me.TimerRelogio.Enabled = True
        Me.TimerRelogio.Interval = 1000
        '
        'pbDranolixLogo
        '
        Me.pbDranolixLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbDranolixLogo.Image = My.Resources.Resources.DranolixBranco
        Me.pbDranolixLogo.Location = New System.Drawing.Point(4, 9)
        Me.pbDranolixLogo.Name = "pbDranolixLogo"
        Me.pbDranolixLogo.Size = New System.Drawing.Size(241, 54)
        Me.pbDranolixLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbDranolixLogo.TabIndex = 18
        Me.pbDranolixLogo.TabStop = False
        '
        'lblEmpresaNome
        '
        Me.lblEmpresaNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEmpresaNome.BackColor = System.Drawing.Color.Transparent
        Me.lblEmpresaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresaNome.ForeColor = System.Drawing.Color.White
        Me.lblEmpresaNome.Location = New System.Drawing.Point(251, 0)
        Me.lblEmpresaNome.Name = "lblEmpresaNome"
        Me.lblEmpresaNome.Size = New System.Drawing.Size(941, 72)
        Me.lblEmpresaNome.TabIndex = 19
        Me.lblEmpresaNome.Text = "MERCADO XXXXX"
        Me.lblEmpresaNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCaixa
        '
        Me.lblCaixa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCaixa.BackColor = System.Drawing.Color.Transparent
        Me.lblCaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaixa.ForeColor = System.Drawing.Color.White
        Me.lblCaixa.Location = New System.Drawing.Point(1198, 0)
        Me.lblCaixa.Name = "lblCaixa"
        Me.lblCaixa.Size = New System.Drawing.Size(162, 24)
        Me.lblCaixa.TabIndex = 20
        Me.lblCaixa.Text = "CAIXA 001"
        Me.lblCaixa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOperadorNome
        '
        Me.lblOperadorNome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOperadorNome.BackColor = System.Drawing.Color.Transparent
        Me.lblOperadorNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOperadorNome.ForeColor = System.Drawing.Color.White
        Me.lblOperadorNome.Location = New System.Drawing.Point(1198, 24)
        Me.lblOperadorNome.Name = "lblOperadorNome"
        Me.lblOperadorNome.Size = New System.Drawing.Size(162, 24)
        Me.lblOperadorNome.TabIndex = 21
        Me.lblOperadorNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHora
        '
        Me.lblHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHora.BackColor = System.Drawing.Color.Transparent
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.White
        Me.lblHora.Location = New System.Drawing.Point(1198, 48)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(162, 24)
        Me.lblHora.TabIndex = 22
        Me.lblHora.Text = "HORA"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInformaçõesCarga
        '
        Me.lblInformaçõesCarga.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInformaçõesCarga.BackColor = System.Drawing.Color.Transparent
        Me.lblInformaçõesCarga.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformaçõesCarga.ForeColor = System.Drawing.Color.White
        Me.lblInformaçõesCarga.Location = New System.Drawing.Point(262, 0)
        Me.lblInformaçõesCarga.Name = "lblInformaçõesCarga"
        Me.lblInformaçõesCarga.Size = New System.Drawing.Size(930, 21)
        Me.lblInformaçõesCarga.TabIndex = 23
        Me.lblInformaçõesCarga.Text = "Informações"
        Me.lblInformaçõesCarga.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPAFNFCe
        '
        Me.lblPAFNFCe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPAFNFCe.BackColor = System.Drawing.Color.Transparent
        Me.lblPAFNFCe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPAFNFCe.ForeColor = System.Drawing.Color.White
        Me.lblPAFNFCe.Location = New System.Drawing.Point(262, 48)
        Me.lblPAFNFCe.Name = "lblPAFNFCe"
        Me.lblPAFNFCe.Size = New System.Drawing.Size(930, 21)
        Me.lblPAFNFCe.TabIndex = 24
        Me.lblPAFNFCe.Text = "P - MENU FISCAL"
        Me.lblPAFNFCe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPAFNFCe.Visible = False
        '
        'layCabeçalho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.Controls.Add(Me.lblPAFNFCe)
        Me.Controls.Add(Me.lblInformaçõesCarga)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.lblOperadorNome)
        Me.Controls.Add(Me.lblCaixa)
        Me.Controls.Add(Me.lblEmpresaNome)
        Me.Controls.Add(Me.pbDranolixLogo)
        Me.Name = "layCabeçalho"
        Me.Size = New System.Drawing.Size(1360, 72)
        CType(Me.pbDranolixLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerRelogio As Timer
    Friend WithEvents pbDranolixLogo As PictureBox
    Friend WithEvents lblEmpresaNome As Label
    Friend WithEvents lblCaixa As Label
    Friend WithEvents lblOperadorNome As Label
    Friend WithEvents lblHora As Label
    Friend WithEvents lblInformaçõesCarga As Label
    Friend WithEvents lblPAFNFCe As Label
End Class
