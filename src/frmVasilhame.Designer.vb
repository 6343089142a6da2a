<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVasilhame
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
        Me.cmdOK = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.System
        Me.cmdOK.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdOK.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdOK.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdOK.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdOK.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdOK.BorderColor = System.Drawing.Color.Red
        Me.cmdOK.Depth = CType(2, Short)
        Me.cmdOK.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.MouseOverOut
        Me.cmdOK.DropDownPicture = Nothing
        Me.cmdOK.DropDownWidth = CType(18, Short)
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.White
        Me.cmdOK.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdOK.ForeColorDown = System.Drawing.Color.White
        Me.cmdOK.ForeColorFocus = System.Drawing.Color.White
        Me.cmdOK.ForeColorOver = System.Drawing.Color.White
        Me.cmdOK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdOK.Image = Nothing
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImageDisabled = Nothing
        Me.cmdOK.ImageDown = Nothing
        Me.cmdOK.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.cmdOK.ImageFocus = Nothing
        Me.cmdOK.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdOK.ImageOver = Nothing
        Me.cmdOK.Location = New System.Drawing.Point(119, 118)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdOK.Size = New System.Drawing.Size(180, 43)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.None
        Me.cmdOK.TextEffectSize = 1.0!
        Me.cmdOK.TextFadeCycle = CType(-1, Short)
        Me.cmdOK.TextFadeSpeed = CType(10, Short)
        Me.cmdOK.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(416, 47)
        Me.Label3.TabIndex = 61
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(418, 44)
        Me.lblTitulo.TabIndex = 58
        Me.lblTitulo.Text = "Vasilhame"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(1, 44)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(416, 71)
        Me.lblMensagem.TabIndex = 59
        Me.lblMensagem.Text = "Solicitar o vasilhame!"
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmVasilhame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(418, 164)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVasilhame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vasilhame"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
End Class
