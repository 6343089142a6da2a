<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LayPagamento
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnPagamento = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblPago = New System.Windows.Forms.Label()
        Me.lblTrocoFalta = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'pnPagamento
        '
        Me.pnPagamento.AutoScroll = True
        Me.pnPagamento.Location = New System.Drawing.Point(0, 0)
        Me.pnPagamento.Name = "pnPagamento"
        Me.pnPagamento.Size = New System.Drawing.Size(514, 550)
        Me.pnPagamento.TabIndex = 0
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(10, 560)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(494, 40)
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPago
        '
        Me.lblPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPago.Location = New System.Drawing.Point(10, 600)
        Me.lblPago.Name = "lblPago"
        Me.lblPago.Size = New System.Drawing.Size(494, 40)
        Me.lblPago.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTrocoFalta
        '
        Me.lblTrocoFalta.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrocoFalta.Location = New System.Drawing.Point(10, 640)
        Me.lblTrocoFalta.Name = "lblTrocoFalta"
        Me.lblTrocoFalta.Size = New System.Drawing.Size(494, 40)
        Me.lblTrocoFalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayPagamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnPagamento)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblPago)
        Me.Controls.Add(Me.lblTrocoFalta)
        Me.Name = "LayPagamento"
        Me.Size = New System.Drawing.Size(514, 694)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnPagamento As System.Windows.Forms.Panel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblPago As System.Windows.Forms.Label
    Friend WithEvents lblTrocoFalta As System.Windows.Forms.Label
End Class
