<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTEFDiscado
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
    Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("1 - Verificar TEF")
    Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("2 - Administrativo")
    Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 - Recebimento de Contas")
    Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("4 - TEF Não Vinculado", 1, 1)
    Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("5 - Consultar Cheque", 1, 1)
    Me.tvMenu = New System.Windows.Forms.TreeView()
    Me.cmdMensagem = New Namtuk.MyCommandButtonNET()
    Me.SuspendLayout()
    '
    'tvMenu
    '
    Me.tvMenu.BackColor = System.Drawing.SystemColors.Control
    Me.tvMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.tvMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tvMenu.Location = New System.Drawing.Point(4, 4)
    Me.tvMenu.Margin = New System.Windows.Forms.Padding(5)
    Me.tvMenu.Name = "tvMenu"
    TreeNode1.Name = "tviVerificar"
    TreeNode1.Text = "1 - Verificar TEF"
    TreeNode2.Name = "tviAdministrativo"
    TreeNode2.Text = "2 - Administrativo"
    TreeNode3.Name = "tviRecebimento"
    TreeNode3.Text = "3 - Recebimento de Contas"
    TreeNode4.ImageIndex = 1
    TreeNode4.Name = "tviTEF"
    TreeNode4.SelectedImageIndex = 1
    TreeNode4.Text = "4 - TEF Não Vinculado"
    TreeNode5.ImageIndex = 1
    TreeNode5.Name = "tviConsultarCheque"
    TreeNode5.SelectedImageIndex = 1
    TreeNode5.Text = "5 - Consultar Cheque"
    Me.tvMenu.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
    Me.tvMenu.Size = New System.Drawing.Size(225, 108)
    Me.tvMenu.TabIndex = 2
    '
    'cmdMensagem
    '
    Me.cmdMensagem.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecVista
    Me.cmdMensagem.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecClassic
    Me.cmdMensagem.BackColor = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.cmdMensagem.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.cmdMensagem.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
    Me.cmdMensagem.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
    Me.cmdMensagem.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
    Me.cmdMensagem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.cmdMensagem.BorderColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(187, Byte), Integer))
    Me.cmdMensagem.Depth = CType(2, Short)
    Me.cmdMensagem.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseOver
    Me.cmdMensagem.DropDownPicture = Nothing
    Me.cmdMensagem.DropDownWidth = CType(18, Short)
    Me.cmdMensagem.Enabled = False
    Me.cmdMensagem.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdMensagem.ForeColorDisabled = System.Drawing.SystemColors.ControlText
    Me.cmdMensagem.ForeColorDown = System.Drawing.SystemColors.ControlText
    Me.cmdMensagem.ForeColorFocus = System.Drawing.SystemColors.ControlText
    Me.cmdMensagem.ForeColorOver = System.Drawing.SystemColors.HotTrack
    Me.cmdMensagem.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
    Me.cmdMensagem.Image = Nothing
    Me.cmdMensagem.ImageDisabled = Nothing
    Me.cmdMensagem.ImageDown = Nothing
    Me.cmdMensagem.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecBrightened
    Me.cmdMensagem.ImageFocus = Nothing
    Me.cmdMensagem.ImageOffset = New System.Drawing.Point(0, 0)
    Me.cmdMensagem.ImageOver = Nothing
    Me.cmdMensagem.Location = New System.Drawing.Point(2, 114)
    Me.cmdMensagem.Name = "cmdMensagem"
    Me.cmdMensagem.ShowFocus = False
    Me.cmdMensagem.Size = New System.Drawing.Size(364, 21)
    Me.cmdMensagem.TabIndex = 3
    Me.cmdMensagem.Text = "Teste"
    Me.cmdMensagem.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecRaised
    Me.cmdMensagem.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
    Me.cmdMensagem.TextEffectSize = 1.0!
    Me.cmdMensagem.TextFadeCycle = CType(-1, Short)
    Me.cmdMensagem.TextFadeEvent = Namtuk.MyCommandButtonNET.ecEvents.ecMouseDown
    Me.cmdMensagem.TextFadeSpeed = CType(10, Short)
    Me.cmdMensagem.TextOffset = New System.Drawing.Point(0, 0)
    Me.cmdMensagem.UseVisualStyleBackColor = False
    Me.cmdMensagem.Visible = False
    '
    'frmTEFDiscado
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(369, 147)
    Me.Controls.Add(Me.cmdMensagem)
    Me.Controls.Add(Me.tvMenu)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTEFDiscado"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "TEF Discado"
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents tvMenu As System.Windows.Forms.TreeView
  Friend WithEvents cmdMensagem As Namtuk.MyCommandButtonNET
End Class
