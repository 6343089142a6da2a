<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInicarVendaSelf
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
        Me.components = New System.ComponentModel.Container()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        Me.cmdIniciarVenda = New Namtuk.MyCommandButtonNET()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblMensagem = New System.Windows.Forms.Label()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(1044, 72)
        Me.pnCabecalho.TabIndex = 70
        '
        'cmdIniciarVenda
        '
        Me.cmdIniciarVenda.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdIniciarVenda.Appearance = CType(6, Namtuk.MyCommandButtonNET.ecAppearance)
        Me.cmdIniciarVenda.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdIniciarVenda.BackColorDisabled = System.Drawing.Color.ForestGreen
        Me.cmdIniciarVenda.BackColorDown = System.Drawing.Color.ForestGreen
        Me.cmdIniciarVenda.BackColorFocus = System.Drawing.Color.ForestGreen
        Me.cmdIniciarVenda.BackColorOver = System.Drawing.Color.ForestGreen
        Me.cmdIniciarVenda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdIniciarVenda.BorderColor = System.Drawing.Color.White
        Me.cmdIniciarVenda.Depth = CType(2, Short)
        Me.cmdIniciarVenda.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.cmdIniciarVenda.DropDownPicture = Nothing
        Me.cmdIniciarVenda.DropDownWidth = CType(18, Short)
        Me.cmdIniciarVenda.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIniciarVenda.ForeColor = System.Drawing.Color.White
        Me.cmdIniciarVenda.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdIniciarVenda.ForeColorDown = System.Drawing.Color.White
        Me.cmdIniciarVenda.ForeColorFocus = System.Drawing.Color.White
        Me.cmdIniciarVenda.ForeColorOver = System.Drawing.Color.White
        Me.cmdIniciarVenda.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdIniciarVenda.Image = Nothing
        Me.cmdIniciarVenda.ImageDisabled = Nothing
        Me.cmdIniciarVenda.ImageDown = Nothing
        Me.cmdIniciarVenda.ImageEffect = CType(0, Namtuk.MyCommandButtonNET.ecImageEffect)
        Me.cmdIniciarVenda.ImageFocus = Nothing
        Me.cmdIniciarVenda.ImageOffset = New System.Drawing.Point(70, 0)
        Me.cmdIniciarVenda.ImageOver = Nothing
        Me.cmdIniciarVenda.Location = New System.Drawing.Point(246, 658)
        Me.cmdIniciarVenda.Name = "cmdIniciarVenda"
        Me.cmdIniciarVenda.ShowFocus = False
        Me.cmdIniciarVenda.Size = New System.Drawing.Size(553, 83)
        Me.cmdIniciarVenda.TabIndex = 69
        Me.cmdIniciarVenda.TabStop = False
        Me.cmdIniciarVenda.TextEffect = CType(0, Namtuk.MyCommandButtonNET.ecTextEffect)
        Me.cmdIniciarVenda.TextEffectSize = 2.0!
        Me.cmdIniciarVenda.TextFadeCycle = CType(0, Short)
        Me.cmdIniciarVenda.TextFadeSpeed = CType(10, Short)
        Me.cmdIniciarVenda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdIniciarVenda.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdIniciarVenda.UseVisualStyleBackColor = False
        '
        'pbLogo
        '
        Me.pbLogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbLogo.Location = New System.Drawing.Point(12, 75)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(1020, 577)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 68
        Me.pbLogo.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(2, 658)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(1040, 99)
        Me.lblMensagem.TabIndex = 71
        Me.lblMensagem.Text = "Aguarde..."
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmInicarVendaSelf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1044, 768)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.cmdIniciarVenda)
        Me.Controls.Add(Me.pbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmInicarVendaSelf"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmInicarVendaSelf"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnCabecalho As System.Windows.Forms.Panel
    Friend WithEvents cmdIniciarVenda As Namtuk.MyCommandButtonNET
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblMensagem As System.Windows.Forms.Label

End Class
