<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFCe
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
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.cmdConsultar = New System.Windows.Forms.Button()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(12, 12)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(476, 220)
        Me.txtStatus.Multiline = True
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatus.TabStop = False
        '
        'cmdConsultar
        '
        Me.cmdConsultar.Location = New System.Drawing.Point(12, 244)
        Me.cmdConsultar.Name = "cmdConsultar"
        Me.cmdConsultar.Size = New System.Drawing.Size(120, 32)
        Me.cmdConsultar.Text = "Consultar"
        '
        'cmdSair
        '
        Me.cmdSair.Location = New System.Drawing.Point(368, 244)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(120, 32)
        Me.cmdSair.Text = "Sair"
        '
        'frmNFCe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 288)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.cmdConsultar)
        Me.Controls.Add(Me.cmdSair)
        Me.KeyPreview = True
        Me.Name = "frmNFCe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NFC-e"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents cmdConsultar As System.Windows.Forms.Button
    Friend WithEvents cmdSair As System.Windows.Forms.Button
End Class
