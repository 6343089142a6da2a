<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitorCliente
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
        Me.lblDesconto = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.pnItens = New System.Windows.Forms.Panel()
        Me.pnItensCabecalho = New System.Windows.Forms.Panel()
        Me.lblItemCabDesconto = New System.Windows.Forms.Label()
        Me.lblItemCabNomeCodigo = New System.Windows.Forms.Label()
        Me.lblItemCabValorTotal = New System.Windows.Forms.Label()
        Me.lblItemCabValorUnitario = New System.Windows.Forms.Label()
        Me.lblItemCabQuantidade = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.pnItensCabecalho.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDesconto
        '
        Me.lblDesconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDesconto.AutoSize = True
        Me.lblDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesconto.ForeColor = System.Drawing.Color.Red
        Me.lblDesconto.Location = New System.Drawing.Point(254, 736)
        Me.lblDesconto.Name = "lblDesconto"
        Me.lblDesconto.Size = New System.Drawing.Size(141, 29)
        Me.lblDesconto.TabIndex = 68
        Me.lblDesconto.Text = "lblDesconto"
        Me.lblDesconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.AutoSize = True
        Me.lblSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblSubTotal.Location = New System.Drawing.Point(254, 707)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(137, 29)
        Me.lblSubTotal.TabIndex = 67
        Me.lblSubTotal.Text = "lblSubTotal"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCliente
        '
        Me.lblCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCliente.Location = New System.Drawing.Point(12, 733)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(236, 24)
        Me.lblCliente.TabIndex = 65
        Me.lblCliente.Text = "lblCliente"
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(1044, 72)
        Me.pnCabecalho.TabIndex = 64
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTotal.Location = New System.Drawing.Point(501, 722)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(117, 31)
        Me.lblTotal.TabIndex = 63
        Me.lblTotal.Text = "Total R$"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.Location = New System.Drawing.Point(12, 100)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(803, 606)
        Me.pnItens.TabIndex = 62
        '
        'pnItensCabecalho
        '
        Me.pnItensCabecalho.AutoScroll = True
        Me.pnItensCabecalho.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabDesconto)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabNomeCodigo)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabValorTotal)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabValorUnitario)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabQuantidade)
        Me.pnItensCabecalho.ForeColor = System.Drawing.Color.Black
        Me.pnItensCabecalho.Location = New System.Drawing.Point(12, 74)
        Me.pnItensCabecalho.Name = "pnItensCabecalho"
        Me.pnItensCabecalho.Size = New System.Drawing.Size(803, 27)
        Me.pnItensCabecalho.TabIndex = 66
        '
        'lblItemCabDesconto
        '
        Me.lblItemCabDesconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabDesconto.AutoSize = True
        Me.lblItemCabDesconto.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabDesconto.ForeColor = System.Drawing.Color.White
        Me.lblItemCabDesconto.Location = New System.Drawing.Point(587, -1)
        Me.lblItemCabDesconto.Name = "lblItemCabDesconto"
        Me.lblItemCabDesconto.Size = New System.Drawing.Size(90, 24)
        Me.lblItemCabDesconto.TabIndex = 24
        Me.lblItemCabDesconto.Text = "Desconto"
        Me.lblItemCabDesconto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblItemCabNomeCodigo
        '
        Me.lblItemCabNomeCodigo.AutoSize = True
        Me.lblItemCabNomeCodigo.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabNomeCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabNomeCodigo.ForeColor = System.Drawing.Color.White
        Me.lblItemCabNomeCodigo.Location = New System.Drawing.Point(3, -1)
        Me.lblItemCabNomeCodigo.Name = "lblItemCabNomeCodigo"
        Me.lblItemCabNomeCodigo.Size = New System.Drawing.Size(128, 24)
        Me.lblItemCabNomeCodigo.TabIndex = 23
        Me.lblItemCabNomeCodigo.Text = "Nome/Código"
        Me.lblItemCabNomeCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblItemCabValorTotal
        '
        Me.lblItemCabValorTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabValorTotal.AutoSize = True
        Me.lblItemCabValorTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabValorTotal.ForeColor = System.Drawing.Color.White
        Me.lblItemCabValorTotal.Location = New System.Drawing.Point(699, -1)
        Me.lblItemCabValorTotal.Name = "lblItemCabValorTotal"
        Me.lblItemCabValorTotal.Size = New System.Drawing.Size(100, 24)
        Me.lblItemCabValorTotal.TabIndex = 22
        Me.lblItemCabValorTotal.Text = "Valor Total"
        Me.lblItemCabValorTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblItemCabValorUnitario
        '
        Me.lblItemCabValorUnitario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabValorUnitario.AutoSize = True
        Me.lblItemCabValorUnitario.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabValorUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabValorUnitario.ForeColor = System.Drawing.Color.White
        Me.lblItemCabValorUnitario.Location = New System.Drawing.Point(454, -1)
        Me.lblItemCabValorUnitario.Name = "lblItemCabValorUnitario"
        Me.lblItemCabValorUnitario.Size = New System.Drawing.Size(122, 24)
        Me.lblItemCabValorUnitario.TabIndex = 21
        Me.lblItemCabValorUnitario.Text = "Valor Unitário"
        Me.lblItemCabValorUnitario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblItemCabQuantidade
        '
        Me.lblItemCabQuantidade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabQuantidade.AutoSize = True
        Me.lblItemCabQuantidade.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabQuantidade.ForeColor = System.Drawing.Color.White
        Me.lblItemCabQuantidade.Location = New System.Drawing.Point(315, -1)
        Me.lblItemCabQuantidade.Name = "lblItemCabQuantidade"
        Me.lblItemCabQuantidade.Size = New System.Drawing.Size(108, 24)
        Me.lblItemCabQuantidade.TabIndex = 20
        Me.lblItemCabQuantidade.Text = "Quantidade"
        Me.lblItemCabQuantidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.AutoSize = True
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtTotal.Location = New System.Drawing.Point(627, 707)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(188, 55)
        Me.txtTotal.TabIndex = 69
        Me.txtTotal.Text = "txtTotal"
        Me.txtTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pbLogo
        '
        Me.pbLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLogo.Location = New System.Drawing.Point(518, 72)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(512, 457)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 70
        Me.pbLogo.TabStop = False
        '
        'frmMonitorCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1044, 768)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblDesconto)
        Me.Controls.Add(Me.lblSubTotal)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.pnItens)
        Me.Controls.Add(Me.pnItensCabecalho)
        Me.Controls.Add(Me.pbLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMonitorCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Monitor Cliente"
        Me.pnItensCabecalho.ResumeLayout(False)
        Me.pnItensCabecalho.PerformLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDesconto As Label
    Friend WithEvents lblSubTotal As Label
    Friend WithEvents lblCliente As Label
    Friend WithEvents pnCabecalho As Panel
    Friend WithEvents lblTotal As Label
    Friend WithEvents pnItens As Panel
    Friend WithEvents pnItensCabecalho As Panel
    Friend WithEvents lblItemCabDesconto As Label
    Friend WithEvents lblItemCabNomeCodigo As Label
    Friend WithEvents lblItemCabValorTotal As Label
    Friend WithEvents lblItemCabValorUnitario As Label
    Friend WithEvents lblItemCabQuantidade As Label
    Friend WithEvents txtTotal As Label
    Friend WithEvents pbLogo As PictureBox
End Class
