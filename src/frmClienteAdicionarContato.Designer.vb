<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClienteAdicionarContato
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

    Friend WithEvents lblContato As System.Windows.Forms.Label
    Friend WithEvents txtContato As System.Windows.Forms.TextBox
    Friend WithEvents lblFone As System.Windows.Forms.Label
    Friend WithEvents txtDDI As System.Windows.Forms.TextBox
    Friend WithEvents txtDDD As System.Windows.Forms.TextBox
    Friend WithEvents txtFone As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents chkWhatsApp As System.Windows.Forms.CheckBox
    Friend WithEvents chkCelular As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSalvar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblContato = New System.Windows.Forms.Label()
        Me.txtContato = New System.Windows.Forms.TextBox()
        Me.lblFone = New System.Windows.Forms.Label()
        Me.txtDDI = New System.Windows.Forms.TextBox()
        Me.txtDDD = New System.Windows.Forms.TextBox()
        Me.txtFone = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.chkWhatsApp = New System.Windows.Forms.CheckBox()
        Me.chkCelular = New System.Windows.Forms.CheckBox()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblContato
        '
        Me.lblContato.Location = New System.Drawing.Point(12, 15)
        Me.lblContato.Size = New System.Drawing.Size(110, 20)
        Me.lblContato.Text = "Contato:"
        '
        'txtContato
        '
        Me.txtContato.Location = New System.Drawing.Point(125, 12)
        Me.txtContato.MaxLength = 60
        Me.txtContato.Size = New System.Drawing.Size(360, 20)
        Me.txtContato.TabIndex = 0
        '
        'lblFone
        '
        Me.lblFone.Location = New System.Drawing.Point(12, 47)
        Me.lblFone.Size = New System.Drawing.Size(110, 20)
        Me.lblFone.Text = "DDI / DDD / Fone:"
        '
        'txtDDI
        '
        Me.txtDDI.Location = New System.Drawing.Point(125, 44)
        Me.txtDDI.MaxLength = 3
        Me.txtDDI.Size = New System.Drawing.Size(40, 20)
        Me.txtDDI.TabIndex = 1
        '
        'txtDDD
        '
        Me.txtDDD.Location = New System.Drawing.Point(170, 44)
        Me.txtDDD.MaxLength = 3
        Me.txtDDD.Size = New System.Drawing.Size(40, 20)
        Me.txtDDD.TabIndex = 2
        '
        'txtFone
        '
        Me.txtFone.Location = New System.Drawing.Point(215, 44)
        Me.txtFone.MaxLength = 15
        Me.txtFone.Size = New System.Drawing.Size(150, 20)
        Me.txtFone.TabIndex = 3
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(12, 79)
        Me.lblEmail.Size = New System.Drawing.Size(110, 20)
        Me.lblEmail.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(125, 76)
        Me.txtEmail.MaxLength = 100
        Me.txtEmail.Size = New System.Drawing.Size(360, 20)
        Me.txtEmail.TabIndex = 4
        '
        'chkWhatsApp
        '
        Me.chkWhatsApp.Location = New System.Drawing.Point(125, 108)
        Me.chkWhatsApp.Size = New System.Drawing.Size(110, 20)
        Me.chkWhatsApp.TabIndex = 5
        Me.chkWhatsApp.Text = "WhatsApp"
        '
        'chkCelular
        '
        Me.chkCelular.Location = New System.Drawing.Point(245, 108)
        Me.chkCelular.Size = New System.Drawing.Size(110, 20)
        Me.chkCelular.TabIndex = 6
        Me.chkCelular.Text = "Celular"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Location = New System.Drawing.Point(275, 145)
        Me.cmdSalvar.Size = New System.Drawing.Size(100, 30)
        Me.cmdSalvar.TabIndex = 7
        Me.cmdSalvar.Text = "F3 - Salvar"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Location = New System.Drawing.Point(385, 145)
        Me.cmdCancelar.Size = New System.Drawing.Size(100, 30)
        Me.cmdCancelar.TabIndex = 8
        Me.cmdCancelar.Text = "ESC - Cancelar"
        '
        'frmClienteAdicionarContato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 190)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblContato, Me.txtContato, Me.lblFone, Me.txtDDI, Me.txtDDD, Me.txtFone,
                             Me.lblEmail, Me.txtEmail, Me.chkWhatsApp, Me.chkCelular, Me.cmdSalvar, Me.cmdCancelar})
        Me.KeyPreview = True
        Me.Name = "frmClienteAdicionarContato"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adicionar contato"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
