<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormaPgtoLista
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdGrid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdConfirmar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdGrid
        '
        Me.grdGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdGrid.BackgroundColor = System.Drawing.Color.White
        Me.grdGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdGrid.Location = New System.Drawing.Point(1, 52)
        Me.grdGrid.Name = "grdGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdGrid.Size = New System.Drawing.Size(451, 267)
        Me.grdGrid.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 278
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdConfirmar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Themed
        Me.cmdConfirmar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConfirmar.BorderColor = System.Drawing.Color.Red
        Me.cmdConfirmar.Depth = CType(2, Short)
        Me.cmdConfirmar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.EnterKey_Up
        Me.cmdConfirmar.DropDownPicture = Nothing
        Me.cmdConfirmar.DropDownWidth = CType(18, Short)
        Me.cmdConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.ForeColor = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDown = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorOver = System.Drawing.Color.White
        Me.cmdConfirmar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConfirmar.Image = Nothing
        Me.cmdConfirmar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfirmar.ImageDisabled = Nothing
        Me.cmdConfirmar.ImageDown = Nothing
        Me.cmdConfirmar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdConfirmar.ImageFocus = Nothing
        Me.cmdConfirmar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdConfirmar.ImageOver = Nothing
        Me.cmdConfirmar.Location = New System.Drawing.Point(60, 322)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdConfirmar.Size = New System.Drawing.Size(163, 43)
        Me.cmdConfirmar.TabIndex = 1
        Me.cmdConfirmar.Text = "Confirmar"
        Me.cmdConfirmar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdConfirmar.TextEffectSize = 1.0!
        Me.cmdConfirmar.TextFadeCycle = CType(-1, Short)
        Me.cmdConfirmar.TextFadeSpeed = CType(10, Short)
        Me.cmdConfirmar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.Themed
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.EnterKey_Up
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = Nothing
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(229, 322)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(163, 43)
        Me.cmdCancelar.TabIndex = 86
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(451, 47)
        Me.Label3.TabIndex = 84
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 1)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(453, 51)
        Me.lblTitulo.TabIndex = 87
        Me.lblTitulo.Text = "Lista Pagamentos Scanntech"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFormaPgtoLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(453, 368)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grdGrid)
        Me.Controls.Add(Me.cmdConfirmar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormaPgtoLista"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vale Troco Lista"
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
End Class
