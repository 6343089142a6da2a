<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMensagem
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
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.pnBotoes = New System.Windows.Forms.Panel()
        Me.cmdBotao1 = New Namtuk.MyCommandButtonNET()
        Me.cmdBotao2 = New Namtuk.MyCommandButtonNET()
        Me.cmdBotao3 = New Namtuk.MyCommandButtonNET()
        Me.pnBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(503, 44)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMensagem
        '
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(0, 44)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Padding = New System.Windows.Forms.Padding(10)
        Me.lblMensagem.Size = New System.Drawing.Size(503, 152)
        Me.lblMensagem.TabIndex = 1
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnBotoes
        '
        Me.pnBotoes.BackColor = System.Drawing.Color.White
        Me.pnBotoes.Controls.Add(Me.cmdBotao1)
        Me.pnBotoes.Controls.Add(Me.cmdBotao2)
        Me.pnBotoes.Controls.Add(Me.cmdBotao3)
        Me.pnBotoes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBotoes.Location = New System.Drawing.Point(0, 196)
        Me.pnBotoes.Name = "pnBotoes"
        Me.pnBotoes.Size = New System.Drawing.Size(503, 53)
        Me.pnBotoes.TabIndex = 2
        '
        'cmdBotao1
        '
        Me.cmdBotao1.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdBotao1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBotao1.ForeColor = System.Drawing.Color.White
        Me.cmdBotao1.Location = New System.Drawing.Point(5, 5)
        Me.cmdBotao1.Name = "cmdBotao1"
        Me.cmdBotao1.Size = New System.Drawing.Size(140, 43)
        Me.cmdBotao1.TabIndex = 0
        Me.cmdBotao1.Text = "OK"
        Me.cmdBotao1.UseVisualStyleBackColor = False
        '
        'cmdBotao2
        '
        Me.cmdBotao2.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdBotao2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBotao2.ForeColor = System.Drawing.Color.White
        Me.cmdBotao2.Location = New System.Drawing.Point(174, 5)
        Me.cmdBotao2.Name = "cmdBotao2"
        Me.cmdBotao2.Size = New System.Drawing.Size(140, 43)
        Me.cmdBotao2.TabIndex = 1
        Me.cmdBotao2.Text = "Cancelar"
        Me.cmdBotao2.UseVisualStyleBackColor = False
        '
        'cmdBotao3
        '
        Me.cmdBotao3.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdBotao3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBotao3.ForeColor = System.Drawing.Color.White
        Me.cmdBotao3.Location = New System.Drawing.Point(343, 5)
        Me.cmdBotao3.Name = "cmdBotao3"
        Me.cmdBotao3.Size = New System.Drawing.Size(140, 43)
        Me.cmdBotao3.TabIndex = 2
        Me.cmdBotao3.Text = "Cancelar"
        Me.cmdBotao3.UseVisualStyleBackColor = False
        '
        'frmMensagem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(503, 249)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.pnBotoes)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMensagem"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mensagem"
        Me.TopMost = True
        Me.pnBotoes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitulo As Label
    Friend WithEvents lblMensagem As Label
    Friend WithEvents pnBotoes As Panel
    Friend WithEvents cmdBotao1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdBotao2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdBotao3 As Namtuk.MyCommandButtonNET
End Class
