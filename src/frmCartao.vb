''' <summary>
''' Lets the operator choose a card-payment mode among those enabled in glTblPDVTerminal and returns
''' it in the global glTEF. OK stores the selected label's leading digit, while Fechar and Escape
''' store TEFNaoConfigurado as the cancel value.
''' </summary>
Public Class frmCartao


	Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
		glTEF = TEF.TEFTipo.TEFNaoConfigurado
		Me.Close()
	End Sub


	Private Sub frmCartao_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		lstTEF.Focus()
	End Sub

	Private Sub frmCartao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then
			Close()
			glTEF = TEF.TEFTipo.TEFNaoConfigurado
		End If
	End Sub

	Private Sub frmCartao_Load(sender As Object, e As EventArgs) Handles Me.Load

		lstTEF.Items.Clear()

		If glTblPDVTerminal.Item("TEFBanrisul") = 1 Then
			lstTEF.Items.Add("1-Banrisul")
		End If
		If glTblPDVTerminal.Item("TEFDiscado") = 1 Then
			lstTEF.Items.Add("2-Discado")
		End If
		If glTblPDVTerminal.Item("TEFDedicado") = 1 Then
			lstTEF.Items.Add("3-SiTef")
		End If
		If glTblPDVTerminal.Item("TEFSicredi") = 1 Then
			lstTEF.Items.Add("4-Sicredi")
		End If
		' TEFDedicado holds a single value, so at most one of SiTef, Cappta or Elgin is listed.
		If glTblPDVTerminal.Item("TEFDedicado") = 2 Then
			lstTEF.Items.Add("5-Cappta")
		End If
		If glTblPDVTerminal.Item("TEFDedicado") = 3 Then
			lstTEF.Items.Add("6-Elgin")
		End If
		' Setting index 0 on an empty list raises an error, which is ignored here; OK then asks
		' for a selection.
		On Error Resume Next
		lstTEF.SelectedIndex = 0
		On Error GoTo 0
	End Sub

	Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
		Dim giOpcao As Long

		If lstTEF.SelectedIndex < 0 Then
			MsgBox("Selecione um Item.", vbInformation)
			lstTEF.Focus()
			Exit Sub
		End If

		' The label's first character is the option, so "5-Cappta" gives 5, and every label must
		' start with a single digit.
		giOpcao = Mid(lstTEF.Items(lstTEF.SelectedIndex), 1, 1)
		' Options 1, 2 and 4 are refused while glTEFDiscadoRealizado is positive.
		If glTEFDiscadoRealizado > 0 And (giOpcao = 1 Or giOpcao = 2 Or giOpcao = 4) Then
			MsgBox("Já existe uma operação no modo (TEF DISCADO) em andamento. Multiplos cartões só no modo (TEF DEDICADO).", MsgBoxStyle.Critical, "TEF")
			lstTEF.Focus()
			Exit Sub
		End If


		glTEF = giOpcao
		Me.Close()

	End Sub
End Class
