<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class layItensPesados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(layItensPesados))
        Me.PictureBoxImagem = New System.Windows.Forms.PictureBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        CType(Me.PictureBoxImagem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxImagem
        '
        Me.PictureBoxImagem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxImagem.Image = CType(resources.GetObject("PictureBoxImagem.Image"), System.Drawing.Image)
        Me.PictureBoxImagem.ImageLocation = ""
        Me.PictureBoxImagem.Location = New System.Drawing.Point(3, 3)
        Me.PictureBoxImagem.Name = "PictureBoxImagem"
        Me.PictureBoxImagem.Size = New System.Drawing.Size(250, 158)
        Me.PictureBoxImagem.TabIndex = 0
        Me.PictureBoxImagem.TabStop = False
        '
        'lblNome
        '
        Me.lblNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNome.BackColor = System.Drawing.Color.LightGray
        Me.lblNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblNome.Location = New System.Drawing.Point(3, 164)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(250, 50)
        Me.lblNome.TabIndex = 6
        Me.lblNome.Text = "Alface"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCodigo
        '
        Me.lblCodigo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCodigo.BackColor = System.Drawing.Color.LightGray
        Me.lblCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigo.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCodigo.Location = New System.Drawing.Point(4, 4)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(57, 23)
        Me.lblCodigo.TabIndex = 7
        Me.lblCodigo.Text = "Cód"
        Me.lblCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCodigo.Visible = False
        '
        'layItensPesados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.Controls.Add(Me.lblCodigo)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.PictureBoxImagem)
        Me.Name = "layItensPesados"
        Me.Size = New System.Drawing.Size(256, 222)
        CType(Me.PictureBoxImagem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictureBoxImagem As System.Windows.Forms.PictureBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblCodigo As System.Windows.Forms.Label

End Class
