' Runs a cashier's TEF menu: tree nodes, Enter, double-clicks and digit keys all go through
' ProcessaEvento, which picks a TefDiscado routine by node name or digit. Each branch shows a
' status text in cmdMensagem, pumps events so it paints, runs the routine and hides the text
' again. The non-linked card and cheque branches first open frmTEFRecebimentoValor for an amount
' and stop if pbValorRecebimento is still 0 afterwards. Key, double-click and close handling are
' suppressed while PDV.glTecladoBloqueado is set.
Imports System.Windows.Forms

Public Class frmTEFDiscado
  ''' <summary>
  ''' Control number passed to both the request and completion calls of TefVRCRT and TefVRCHQ; it is
  ''' shared by the card and cheque flows and kept for the life of the form.
  ''' </summary>
  Dim mControleTEF As Int64
  ''' <summary>
  ''' Amount for the card and cheque flows; reset to 0 before each value dialog, so a 0 afterwards
  ''' means no amount was entered.
  ''' </summary>
  Public pbValorRecebimento As Decimal

  ''' <summary>
  ''' Node names and the digits "1" to "5" reach the same branches; any other value matches no case
  ''' and does nothing.
  ''' </summary>
  Public Sub ProcessaEvento(ByVal byNome As String)
    Select Case byNome
      Case "tviVerificar", "1"
        Me.cmdMensagem.Text = "Verificando TEF..."
        Me.cmdMensagem.Visible = True
        ' Lets the message paint before the TefDiscado call runs.
        PDV.DoEvents()
        TefDiscado.TefVRATV()
        Me.cmdMensagem.Visible = False
      Case "tviAdministrativo", "2"
        Me.cmdMensagem.Text = "Carregando Administrativo..."
        Me.cmdMensagem.Visible = True
        PDV.DoEvents()
        TefDiscado.TefVRADM(Me.cmdMensagem)
        Me.cmdMensagem.Visible = False
      Case "tviRecebimento", "3"
        Me.cmdMensagem.Text = "Recebimento de contas..."
        Me.cmdMensagem.Visible = True
        PDV.DoEvents()
        TefDiscado.TefPAG(0, Me.cmdMensagem)
        Me.cmdMensagem.Visible = False
      Case "tviTEF", "4"
        Me.cmdMensagem.Text = "Iniciando TEF NÃO VINCULADO..."
        Me.cmdMensagem.Visible = True
        PDV.DoEvents()
        pbValorRecebimento = 0
        frmTEFRecebimentoValor.pbOrigem = 1
        frmTEFRecebimentoValor.txtValor.SetaPadrao()
        frmTEFRecebimentoValor.ShowDialog()
        If pbValorRecebimento = 0 Then
          MsgBox("Valor obrigatório!", MsgBoxStyle.Critical)
          Me.cmdMensagem.Visible = False
          Exit Sub
        End If
        ' The call with 0 sends the request; the one with 1 completes it and is repeated until it
        ' returns True or the cashier declines a retry.
        If TefDiscado.TefVRCRT(CStr(0), 0, mControleTEF, pbValorRecebimento, 0, False, "") Then
          Do Until TefDiscado.TefVRCRT(CStr(0), 0, mControleTEF, pbValorRecebimento, 1, False, "") = True
            If MsgBox("Operação com CARTÃO NÃO REALIZADA, tentar novamente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
              ' After a declined retry, a False from TefVRNCN leaves at once; otherwise Exit Do
              ' falls through to hide the message.
              If TefDiscado.TefVRNCN() = False Then
                Me.cmdMensagem.Visible = False
                Exit Sub
              End If
              Exit Do
            End If
          Loop

        End If
        Me.cmdMensagem.Visible = False
      Case "tviConsultarCheque", "5"
        Me.cmdMensagem.Text = "Iniciando CONSULTA DE CHEQUES..."
        Me.cmdMensagem.Visible = True
        PDV.DoEvents()
        pbValorRecebimento = 0
        frmTEFRecebimentoValor.pbOrigem = 1
        frmTEFRecebimentoValor.txtValor.SetaPadrao()
        frmTEFRecebimentoValor.ShowDialog()
        If pbValorRecebimento = 0 Then
          MsgBox("Valor obrigatório!", MsgBoxStyle.Critical)
          Me.cmdMensagem.Visible = False
          Exit Sub
        End If
        ' Same request-then-complete pattern as the card flow, with cmdMensagem also passed to
        ' TefVRCHQ.
        If TefDiscado.TefVRCHQ(CStr(0), 0, mControleTEF, pbValorRecebimento, 0, False, Me.cmdMensagem) Then
          Do Until TefDiscado.TefVRCHQ(CStr(0), 0, mControleTEF, pbValorRecebimento, 1, False, Me.cmdMensagem) = True
            If MsgBox("Operação de CONSULTA DE CHEQUE  NÃO REALIZADA, tentar novamente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
              If TefDiscado.TefVRNCN() = False Then
                Me.cmdMensagem.Visible = False
                Exit Sub
              End If
              Exit Do
            End If
          Loop
        End If
        Me.cmdMensagem.Visible = False
    End Select
  End Sub

  Private Sub tvMenu_KeyDown(ByVal sender As Object, e As KeyEventArgs) Handles tvMenu.KeyDown
    If e.KeyCode = Keys.Enter Then
      ProcessaEvento(Me.tvMenu.SelectedNode.Name)
    End If
  End Sub

  Private Sub frmTEFDiscado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Any close attempt is cancelled while the keyboard is locked.
    If PDV.glTecladoBloqueado Then
      e.Cancel = True
    Else
    End If
  End Sub

  Private Sub frmTEFDiscado_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If PDV.glTecladoBloqueado Then
      e.Handled = True
    Else
      If e.KeyCode = Keys.Escape Then
        Close()
      Else
      End If
    End If
  End Sub

  Private Sub frmTEFDiscado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
    If PDV.glTecladoBloqueado Then
      e.Handled = True
    Else
      ' KeyChar becomes a one-character string, so typing "3" runs the same branch as the
      ' tviRecebimento node.
      ProcessaEvento(e.KeyChar)
    End If
  End Sub

  Private Sub frmTEFDiscado_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
    If PDV.glTecladoBloqueado Then
      e.Handled = True
    Else
    End If
  End Sub

  Private Sub tvMenu_NodeMouseDoubleClick(sender As Object, e As Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvMenu.NodeMouseDoubleClick
    ' Double-clicks are ignored while locked, matching the key handlers.
    If PDV.glTecladoBloqueado Then Exit Sub
    ProcessaEvento(e.Node.Name)
  End Sub
End Class
