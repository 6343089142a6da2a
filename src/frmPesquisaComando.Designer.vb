<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesquisaComando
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
        Me.txtProcura = New System.Windows.Forms.TextBox()
        Me.cmdExecutar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtProcura
        '
        Me.txtProcura.Multiline = True
        Me.txtProcura.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProcura.Location = New System.Drawing.Point(12, 12)
        Me.txtProcura.Name = "txtProcura"
        Me.txtProcura.Size = New System.Drawing.Size(576, 276)
        Me.txtProcura.TabIndex = 0
        '
        'cmdExecutar
        '
        Me.cmdExecutar.Location = New System.Drawing.Point(488, 294)
        Me.cmdExecutar.Name = "cmdExecutar"
        Me.cmdExecutar.Size = New System.Drawing.Size(100, 28)
        Me.cmdExecutar.TabIndex = 1
        Me.cmdExecutar.Text = "Executar"
        '
        'frmPesquisaComando
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 334)
        Me.Controls.Add(Me.cmdExecutar)
        Me.Controls.Add(Me.txtProcura)
        Me.Name = "frmPesquisaComando"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comando de pesquisa"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProcura As System.Windows.Forms.TextBox
    Friend WithEvents cmdExecutar As System.Windows.Forms.Button
End Class
