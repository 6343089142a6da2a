<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbastecimentoSelecionaCor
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
        Me.lstCor = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lstCor
        '
        Me.lstCor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lstCor.Items.AddRange(New Object() {"Amarelo", "Vermelho", "Verde", "Cinza", "Azul", "Branco"})
        Me.lstCor.Name = "lstCor"
        Me.lstCor.TabIndex = 0
        '
        'frmAbastecimentoSelecionaCor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 295)
        Me.Controls.Add(Me.lstCor)
        Me.KeyPreview = True
        Me.Name = "frmAbastecimentoSelecionaCor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cor do produto"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstCor As System.Windows.Forms.ListBox
End Class
