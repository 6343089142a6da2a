<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuscaCuponsRetaguarda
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
        Me.txtData = New System.Windows.Forms.DateTimePicker()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtData
        '
        Me.txtData.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtData.Location = New System.Drawing.Point(12, 12)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(120, 20)
        '
        'cmdBuscar
        '
        Me.cmdBuscar.Location = New System.Drawing.Point(144, 6)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(120, 32)
        Me.cmdBuscar.Text = "Buscar"
        '
        'grd
        '
        Me.grd.Location = New System.Drawing.Point(12, 44)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(776, 398)
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.ReadOnly = True
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'cmdSair
        '
        Me.cmdSair.Location = New System.Drawing.Point(668, 456)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(120, 32)
        Me.cmdSair.Text = "Sair"
        '
        'frmBuscaCuponsRetaguarda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.cmdBuscar)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmdSair)
        Me.KeyPreview = True
        Me.Name = "frmBuscaCuponsRetaguarda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar cupons na retaguarda"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtData As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmdSair As System.Windows.Forms.Button
End Class
