<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFCeInutilizacao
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
        Me.lblSerie = New System.Windows.Forms.Label()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.lblInicial = New System.Windows.Forms.Label()
        Me.txtInicial = New System.Windows.Forms.TextBox()
        Me.lblFinal = New System.Windows.Forms.Label()
        Me.txtFinal = New System.Windows.Forms.TextBox()
        Me.lblJustificativa = New System.Windows.Forms.Label()
        Me.txtJustificativa = New System.Windows.Forms.TextBox()
        Me.txtRetorno = New System.Windows.Forms.TextBox()
        Me.cmdInutilizar = New System.Windows.Forms.Button()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSerie
        '
        Me.lblSerie.Location = New System.Drawing.Point(12, 15)
        Me.lblSerie.Name = "lblSerie"
        Me.lblSerie.Size = New System.Drawing.Size(100, 20)
        Me.lblSerie.Text = "Série:"
        '
        'txtSerie
        '
        Me.txtSerie.Location = New System.Drawing.Point(120, 12)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.Size = New System.Drawing.Size(80, 20)
        '
        'lblInicial
        '
        Me.lblInicial.Location = New System.Drawing.Point(12, 45)
        Me.lblInicial.Name = "lblInicial"
        Me.lblInicial.Size = New System.Drawing.Size(100, 20)
        Me.lblInicial.Text = "Número inicial:"
        '
        'txtInicial
        '
        Me.txtInicial.Location = New System.Drawing.Point(120, 42)
        Me.txtInicial.Name = "txtInicial"
        Me.txtInicial.Size = New System.Drawing.Size(120, 20)
        '
        'lblFinal
        '
        Me.lblFinal.Location = New System.Drawing.Point(12, 75)
        Me.lblFinal.Name = "lblFinal"
        Me.lblFinal.Size = New System.Drawing.Size(100, 20)
        Me.lblFinal.Text = "Número final:"
        '
        'txtFinal
        '
        Me.txtFinal.Location = New System.Drawing.Point(120, 72)
        Me.txtFinal.Name = "txtFinal"
        Me.txtFinal.Size = New System.Drawing.Size(120, 20)
        '
        'lblJustificativa
        '
        Me.lblJustificativa.Location = New System.Drawing.Point(12, 105)
        Me.lblJustificativa.Name = "lblJustificativa"
        Me.lblJustificativa.Size = New System.Drawing.Size(100, 20)
        Me.lblJustificativa.Text = "Justificativa:"
        '
        'txtJustificativa
        '
        Me.txtJustificativa.Location = New System.Drawing.Point(120, 102)
        Me.txtJustificativa.Name = "txtJustificativa"
        Me.txtJustificativa.Size = New System.Drawing.Size(368, 20)
        Me.txtJustificativa.MaxLength = 255
        '
        'txtRetorno
        '
        Me.txtRetorno.Location = New System.Drawing.Point(12, 134)
        Me.txtRetorno.Name = "txtRetorno"
        Me.txtRetorno.Size = New System.Drawing.Size(476, 60)
        Me.txtRetorno.Multiline = True
        Me.txtRetorno.ReadOnly = True
        Me.txtRetorno.TabStop = False
        '
        'cmdInutilizar
        '
        Me.cmdInutilizar.Location = New System.Drawing.Point(12, 204)
        Me.cmdInutilizar.Name = "cmdInutilizar"
        Me.cmdInutilizar.Size = New System.Drawing.Size(120, 32)
        Me.cmdInutilizar.Text = "Inutilizar"
        '
        'cmdSair
        '
        Me.cmdSair.Location = New System.Drawing.Point(368, 204)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(120, 32)
        Me.cmdSair.Text = "Sair"
        '
        'frmNFCeInutilizacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 248)
        Me.Controls.Add(Me.lblSerie)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.lblInicial)
        Me.Controls.Add(Me.txtInicial)
        Me.Controls.Add(Me.lblFinal)
        Me.Controls.Add(Me.txtFinal)
        Me.Controls.Add(Me.lblJustificativa)
        Me.Controls.Add(Me.txtJustificativa)
        Me.Controls.Add(Me.txtRetorno)
        Me.Controls.Add(Me.cmdInutilizar)
        Me.Controls.Add(Me.cmdSair)
        Me.KeyPreview = True
        Me.Name = "frmNFCeInutilizacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NFC-e: inutilização"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblSerie As System.Windows.Forms.Label
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents lblInicial As System.Windows.Forms.Label
    Friend WithEvents txtInicial As System.Windows.Forms.TextBox
    Friend WithEvents lblFinal As System.Windows.Forms.Label
    Friend WithEvents txtFinal As System.Windows.Forms.TextBox
    Friend WithEvents lblJustificativa As System.Windows.Forms.Label
    Friend WithEvents txtJustificativa As System.Windows.Forms.TextBox
    Friend WithEvents txtRetorno As System.Windows.Forms.TextBox
    Friend WithEvents cmdInutilizar As System.Windows.Forms.Button
    Friend WithEvents cmdSair As System.Windows.Forms.Button
End Class
