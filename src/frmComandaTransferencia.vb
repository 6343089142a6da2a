' Lets an operator move a comanda's items to a destination comanda. The operator code is checked
' against the local SQLite Operador table. The destination comanda is checked and its table number
' and control GUID are read through the GERAL service. Then frmComanda.BaixarComanda runs the
' move, and the discount and this terminal's ComandaTemp rows are cleared. Enter or F3 saves, F4
' or the list button picks an operator, and Escape closes the form.
Imports CentralCompumate.Net
Imports SQLiteData

Public Class frmComandaTransferencia
    ''' <summary>
    ''' Set in Activated and cleared in Load, so the operator box gets focus and selection only on
    ''' the first activation after the form loads.
    ''' </summary>
    Private fAtivo As Boolean = False

    Public pbComandaDestino As Double
    Public pbOperadorOrigem As Integer

    Private Sub frmComandaTransferencia_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If fAtivo Then Exit Sub
        fAtivo = True
        If txtOperadorOrigem.Visible And txtOperadorOrigem.Text <> txtOperadorOrigem.ValorPadrao Then
            txtOperadorOrigem.Focus()
            txtOperadorOrigem.SelectAll()
        End If
    End Sub

    Private Sub frmComandaTransferencia_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmComandaTransferencia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                ' A TextBoxEx with focus gets no focus move here, so Enter is left to that
                ' control's own KeyDown handler.
                If TypeOf Me.ActiveControl Is TextBox.Net.TextBoxEx Then
                Else
                    setPosDown()
                End If

            Case Keys.F3
                Gravacao()

            Case Keys.Escape
                Me.Close()
        End Select

    End Sub

    Private Sub frmComandaTransferencia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fAtivo = False
        Me.BackColor = glCaldaRioCor
    End Sub

    Private Sub AbrirLista()
        Dim RecTemp As New Recordset

        ' A false result from the pick list exits before the operator box is touched; otherwise
        ' the chosen code is put in the box and checked like a typed one.
        If Not Pesquisar.MontaListaSQL("OPERADOR", "", "", False) Then Exit Sub
        txtOperadorOrigem.Text = Pesquisar.glCodigo
        If Not ProcuraOperador(txtOperadorOrigem.Text) Then LimpaCampos()
        txtOperadorOrigem.Focus()
    End Sub


    ''' <summary>
    ''' Returns True only when the code is valid and found, after filling the name box. Every
    ''' failure path returns False, and so does an empty code, which shows no message.
    ''' </summary>
    Private Function ProcuraOperador(ByVal byCodigoOperador As String) As Boolean
        Dim Codigo As String
        Dim Nome As String = ""
        Dim Sql As String = ""
        Dim r As New RecordsetSQLite
        Dim Ok As Boolean = False


        Codigo = byCodigoOperador

        If Len(byCodigoOperador) = 0 Then Exit Function

        ' Rejects text that is not numeric, whose ValNull value is 0, or whose last character is
        ' not a digit; for example "12a" fails IsNumeric.
        If Not IsNumeric(byCodigoOperador) Or glCommander.ValNull(byCodigoOperador, "**") = 0 Or Not IsNumeric(Microsoft.VisualBasic.Right(byCodigoOperador, 1)) Then
            Do While True
                ' Retry shows the same message again, so the loop ends only when Cancel is chosen,
                ' and the function then returns False.
                If MsgBox("Operador não cadastrado! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = MsgBoxResult.Cancel Then Exit Function
            Loop
        ElseIf Fix(byCodigoOperador) <> byCodigoOperador Then
            Do While True
                If MsgBox("Operador não cadastrado! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = MsgBoxResult.Cancel Then Exit Function
            Loop
        End If

        Sql = "SELECT * FROM Operador "
        Sql = Sql & " WHERE Codigo = " & Codigo

        r.Open(Sql, dbGeralLite, True, 0, 10, 0)

        ' No matching Operador row is handled like an invalid code: the message repeats until
        ' Cancel.
        If r.EOF Then
            Do While True
                If MsgBox("Operador não cadastrado! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = MsgBoxResult.Cancel Then Exit Function
            Loop
        End If

        Nome = r("Nome")
        txtNomeOperadorOrigem.Text = Nome
        Ok = True

        Return Ok
    End Function


    Private Sub LimpaCampos()
        txtComandaDestino.SetaPadrao()
        txtOperadorOrigem.SetaPadrao()
        txtNomeOperadorOrigem.SetaPadrao()
    End Sub


    Private Sub txtComandaDestino_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComandaDestino.KeyDown
        If e.KeyCode = Keys.Enter Then Gravacao()
    End Sub

    Private Sub Gravacao()
        Dim byComandaDestino As Double
        Dim byMesaDestino As Double
        Dim byOperador As Integer
        Dim byControleGuid As String

        ' The comanda number is checked with Verifica and the checksum only while its box is
        ' visible; the operator box is always checked.
        If txtComandaDestino.Visible Then
            If txtComandaDestino.Verifica() = False Then
                Exit Sub
            End If
            If Not frmComandaAdicionarItem.CalculateCheckSum(txtComandaDestino.Text, True) Then
                MsgBox("Comanda inválida!", MsgBoxStyle.Critical, "Mensagem")
                txtComandaDestino.Focus()
                Exit Sub
            End If
        End If

        If txtOperadorOrigem.Verifica() = False Then
            MsgBox("Operador inválido!", MsgBoxStyle.Critical, "Mensagem")
            txtOperadorOrigem.Focus()
            Exit Sub
        End If

        ' The comanda box is converted with CDbl even when it was hidden and skipped by the checks
        ' above.
        byComandaDestino = CDbl(txtComandaDestino.Text)
        ' Both lookups return Object, so their results are converted here; no row gives a table of
        ' 0 and an empty GUID.
        byMesaDestino = CDbl(GetMesaDestinoFromComanda(byComandaDestino))
        byOperador = CInt(txtOperadorOrigem.Text)
        byControleGuid = CStr(GetControleGuidFromComanda(byComandaDestino))

        ' Closing also disposes the form through FormClosing, and the steps below still run in
        ' this method afterwards.
        Me.Close()
        frmComanda.BaixarComanda(0, byComandaDestino, byOperador, byMesaDestino, byControleGuid)

        ' After the items move, the discount is reset and this terminal's temporary item list is
        ' emptied before the grid reloads.
        glComandaDesconto = 0
        Dim NewGuid As Guid = Guid.NewGuid
        ' A new GUID is created for each call and passed to ExecuteService with the delete.
        ExecuteService("DELETE FROM ComandaTemp WHERE PDVTerminal = " & glTblPDVTerminal("Codigo"), "GERAL", NewGuid, False, True)
        frmComanda.AtualizaGrid()
    End Sub

    Private Function GetMesaDestinoFromComanda(ByVal byComandaDestino As Double)
        Dim rst As New Recordset

        Dim byMesa As Double = 0
        ' Isnull(Max(Mesa), 0) returns one row even when the comanda has no rows, giving table 0.
        OpenService(rst, "select Isnull(Max(Mesa), 0) as Mesa From Comanda Where Comanda = " & CStr(byComandaDestino), "Comanda", "GERAL", False, True, 0)
        If Not rst.EOF Then
            byMesa = rst.Fields("Mesa")
        End If

        Return byMesa
    End Function

    Private Function GetControleGuidFromComanda(ByVal byComandaDestino As Double)
        Dim rst As New Recordset

        Dim byGUID As String = ""
        ' Takes the first row's ControleGuid as 36-character text; with no rows the empty string
        ' is returned.
        OpenService(rst, "select Top 1 Convert(varchar(36), ControleGuid) as ControleGuid From Comanda Where Comanda = " & CStr(byComandaDestino), "Comanda", "GERAL", False, True, 0)
        If Not rst.EOF Then
            byGUID = rst.Fields("ControleGuid")
        End If

        Return byGUID
    End Function


    Private Sub cmdListaOperadorOrigem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListaOperadorOrigem.Click
        AbrirLista()
    End Sub


    Private Sub txtOperadorOrigem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOperadorOrigem.KeyDown
        If e.KeyCode = Keys.F4 Then
            AbrirLista()
        End If

        If e.KeyCode = Keys.Enter Then

            ' On Enter, a failed lookup clears all three boxes and puts focus back on the operator
            ' code.
            If Not ProcuraOperador(txtOperadorOrigem.Text) Then
                LimpaCampos()
                txtOperadorOrigem.Focus()
            End If

        End If
    End Sub

End Class
