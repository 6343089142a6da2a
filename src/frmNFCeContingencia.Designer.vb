<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFCeContingencia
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
        Me.lblSituacao = New System.Windows.Forms.Label()
        Me.lblJustificativa = New System.Windows.Forms.Label()
        Me.txtJustificativa = New System.Windows.Forms.TextBox()
        Me.cmdAtivar = New System.Windows.Forms.Button()
        Me.cmdDesativar = New System.Windows.Forms.Button()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSituacao
        '
        Me.lblSituacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblSituacao.Location = New System.Drawing.Point(20, 15)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.Size = New System.Drawing.Size(560, 60)
        '
        'lblJustificativa
        '
        Me.lblJustificativa.AutoSize = True
        Me.lblJustificativa.Location = New System.Drawing.Point(20, 85)
        Me.lblJustificativa.Name = "lblJustificativa"
        Me.lblJustificativa.Text = "Justificativa (de 15 a 256 caracteres):"
        '
        'txtJustificativa
        '
        Me.txtJustificativa.Location = New System.Drawing.Point(20, 105)
        Me.txtJustificativa.MaxLength = 256
        Me.txtJustificativa.Multiline = True
        Me.txtJustificativa.Name = "txtJustificativa"
        Me.txtJustificativa.Size = New System.Drawing.Size(560, 100)
        Me.txtJustificativa.TabIndex = 0
        '
        'cmdAtivar
        '
        Me.cmdAtivar.Location = New System.Drawing.Point(20, 220)
        Me.cmdAtivar.Name = "cmdAtivar"
        Me.cmdAtivar.Size = New System.Drawing.Size(180, 40)
        Me.cmdAtivar.TabIndex = 1
        Me.cmdAtivar.Text = "Ativar contingência"
        '
        'cmdDesativar
        '
        Me.cmdDesativar.Location = New System.Drawing.Point(210, 220)
        Me.cmdDesativar.Name = "cmdDesativar"
        Me.cmdDesativar.Size = New System.Drawing.Size(180, 40)
        Me.cmdDesativar.TabIndex = 2
        Me.cmdDesativar.Text = "Desativar contingência"
        '
        'cmdSair
        '
        Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSair.Location = New System.Drawing.Point(460, 220)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(120, 40)
        Me.cmdSair.TabIndex = 3
        Me.cmdSair.Text = "Sair"
        '
        'frmNFCeContingencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdSair
        Me.ClientSize = New System.Drawing.Size(600, 280)
        Me.Controls.Add(Me.lblSituacao)
        Me.Controls.Add(Me.lblJustificativa)
        Me.Controls.Add(Me.txtJustificativa)
        Me.Controls.Add(Me.cmdAtivar)
        Me.Controls.Add(Me.cmdDesativar)
        Me.Controls.Add(Me.cmdSair)
        Me.Name = "frmNFCeContingencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NFC-e: contingência"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSituacao As System.Windows.Forms.Label
    Friend WithEvents lblJustificativa As System.Windows.Forms.Label
    Friend WithEvents txtJustificativa As System.Windows.Forms.TextBox
    Friend WithEvents cmdAtivar As System.Windows.Forms.Button
    Friend WithEvents cmdDesativar As System.Windows.Forms.Button
    Friend WithEvents cmdSair As System.Windows.Forms.Button
End Class
