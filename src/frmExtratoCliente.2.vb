Partial Public Class frmExtratoCliente
    Inherits System.Windows.Forms.Form

#Region "Cadastro filial"
    ''' <summary>
    ''' This handler is bound through Handles, so renaming or removing the cmdListaFilial field
    ''' stops this handler from compiling rather than leaving it silently unhooked.
    ''' </summary>
    Private Sub cmdListaFilial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListaFilial.Click
        Call PDV.ProcuraCadastroGeral(Me.txtFilial, "", "")
    End Sub

    ''' <summary>
    ''' This works like the branch lookup above, but passes the customer code box txtForcli instead
    ''' of txtFilial. Both calls pass the same two empty arguments, so keep them in step when
    ''' changing either one.
    ''' </summary>
    Private Sub cmdListaForcli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListaForcli.Click
        Call PDV.ProcuraCadastroGeral(Me.txtForcli, "", "")
    End Sub
#End Region
End Class
